' A Windows Forms DataGrid that loads customer order rows from the vCustomerOrder_Price_Store
' database view, narrows them on the client, and copies the selected row into public fields.
' Callers set the FindBy and period properties, and each one stores a WHERE fragment.
' LoadCustomerOrder then joins those fragments into one SELECT and fills a DataSet, which the grid
' shows through a DataView. The ViewBy properties rebuild that DataView's RowFilter at once, with
' no new query. ShowColumn builds the column styles, and the cell indexes that TransferToVariable
' reads follow the order in which those styles are added.
Imports BusinessSuite2.mdiBusinessSuite2

Public Class CustomerOrderGrid
    Inherits System.Windows.Forms.DataGrid

#Region " DECLARATION "
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Rows returned by the last successful fill, counted before any view filter. It is reset to 0
    ''' at the start of every fill, so it stays 0 when the fill fails.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Grid row captured by the last TransferToVariable. DataGrid reports -1 when there is no
    ''' current row, and the transfer then keeps every field at its default.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadCustomerOrder runs the fill, and True at every other time. Other code
    ''' reads it through NotLoadDataSet.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    ''' <summary>
    ''' Rebuilt from the global connection settings on every fill, so a change to those settings
    ''' takes effect at the next load.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' Replaced by a new view on every fill. Its RowFilter is therefore empty after each load until
    ''' a ViewBy property is set again.
    ''' </summary>
    Private dvCustomerOrder As New DataView
    ''' <summary>
    ''' Holds the single table dtCustomerOrder_Price. It is cleared and refilled in place, so the
    ''' object returned by the DataSet property stays the same across loads.
    ''' </summary>
    Private dsCustomerOrder As New DataSet
    ''' <summary>
    ''' Pixel width treated as the row header in ShowColumn's column-width arithmetic.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    'Var of Customer_Order Records
    '--------------------------------------------------------------
    Public piOrderID As Integer
    ''' <summary>
    ''' Public copies of the current row's values, written only by TransferToVariable. Each one is
    ''' reset to a default before the copy, so a field never keeps a value from a previously
    ''' selected row.
    ''' </summary>
    Public piOrderInstID As Integer
    Public piCustomerID As Integer
    Public piDeliveryPerID As Integer
    Public piProductID As Integer
    Public piOfferID As Integer
    Public piPriceID As Integer
    Public piEmployeeID As Integer
    Public piShipID As Integer

    Public psOrderNo As String
    Public psOfferNo As String
    Public psCompanyNameBranch As String
    Public psProductNameNo As String
    Public psUnitSign As String
    Public psSymbol As String
    Public psCurrencyName As String

    Public ptOrderNote As String
    Public psDeliveryAttention As String
    Public psDeliveryTo As String
    Public ptDeliveryAddress As String

    Public pyOrderDate As Date
    Public pyOrderETA As Date

    Public pdOrderQuantity As Decimal
    Public pmOrderPrice As Decimal
    Public pmOrderFee As Decimal
    Public pcOrderCharge As Decimal
    Public pcOfferTax As Decimal
    Public pcOfferGST As Decimal
    Public pmOrderExtended As Decimal
    Public pmOrderDiscountSum As Decimal
    Public pdClearQuantity As Decimal
    Public pdOrderBalance As Decimal
    Public pdProductStock As Decimal
    Public pcProductTolerance As Decimal
    Public pdProductMOQ As Decimal


    Public pbOrderClear As Boolean
    Public pbIntangibleItem As Boolean

    'Var Find GRID
    '------------------------------------------------------------    
    Private fsFindOrderInstID As String = " OrderInstID > 0 "
    ''' <summary>
    ''' Each fsFind field holds one SQL fragment, and the fill concatenates them in a fixed order
    ''' after WHERE. fsFindOrderInstID opens the clause without AND, and none of its branches leaves
    ''' it empty. Every other fragment is either empty or begins with AND, so any mix of them still
    ''' forms a valid condition.
    ''' </summary>
    Private fsFindOrderNo As String
    Private fsOrderNoValue As String
    Private fsFindFieldID As String
    Private fsFindCustomerID As String
    Private fsFindDeliveryCusID As String
    Private fsFindProductID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindProductStoreOrgID As String
    Private fsFindPaymentID As String
    Private fsFindShipID As String
    Private fsFindOrderClear As String
    Private fsFindForecast As String
    ''' <summary>
    ''' Bounds remembered between the period setters, so that setting one end of a range can adjust
    ''' the other end. A Date left as Nothing stands for "not set".
    ''' </summary>
    Private _FindByOrderDate As Date         'WHERE OrderDate 
    Private _FindFromOrderDate As Date        'WHERE OrderDate >= 
    Private _FindTillOrderDate As Date       'WHERE OrderDate <= 
    Private fsFindOrderPeriod As String      'WHERE (OrderDate BETWEEN = 
    Private _FindByETA As Date         'WHERE OrderETA 
    Private _FindFromETA As Date       'WHERE OrderETA>= 
    Private _FindTillETA As Date       'WHERE OrderETA <= 
    Private fsFindETAPeriod As String      'WHERE (OrderETA BETWEEN = 


    'Var Filter VIEW
    '------------------------------------------------------------
    Private vsFilterOrderInstID As String = "OrderInstID > 0"
    ''' <summary>
    ''' Each vsFilter field holds one DataView RowFilter fragment. vsFilterOrderInstID is always a
    ''' complete condition, and the others are empty or start with AND.
    ''' </summary>
    Private vsFilterCategoryID As String
    Private vsFilterProductNameNo As String
    Private vsFilterOrderNo As String
    Private vsFilterOfferInstID As String
    'Var DataTable
    '------------------------------------------------------------
    Private osSortCustomerOrder As String = " OrderID "
    ''' <summary>
    ''' _SortBy is what the SortBy getter returns. osSortCustomerOrder is the text placed after
    ''' ORDER BY on the next load.
    ''' </summary>
    Private _SortBy As eSortOrder
    Private GridStyle As String
    Private csColumn As String

    Private _ShowColumn As eGridStyle

#End Region

#Region " ENUM "
    Public Enum eDesign
        No
        Yes
    End Enum
    ''' <summary>
    ''' None leaves the column unfiltered. Yes and No filter on the bit values 1 and 0.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum
    ''' <summary>
    ''' Each value maps in SortBy to an ORDER BY clause. The _Desc members reverse the same columns.
    ''' </summary>
    Public Enum eSortOrder
        ETA         'Customer Order, Delivery Order
        ETA_Desc
        OrderID        'Customer Order
        OrderID_Desc
        ItemNameNo
        ItemNameNo_Desc
    End Enum
    ''' <summary>
    ''' Chooses which columns ShowColumn gives a nonzero width, and how it divides the grid's width
    ''' among them.
    ''' </summary>
    Public Enum eGridStyle
        CustomerOrder_Auto
        CustomerOrderQuery_Auto
        DeliveryOrder_Auto
    End Enum

#End Region '===================================================

    ''' <summary>
    ''' Runs the database fill with _NotLoadDataSet cleared, then sets it back. Find and sort
    ''' settings changed since the last load take effect only here.
    ''' </summary>
    Public Sub LoadCustomerOrder()
        _NotLoadDataSet = False
        Call sbrFillCustomerOrderGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the public fields. Call it after the selection changes
    ''' and before reading any of those fields.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub
#Region " WRITE PROPERTIES "
    ''' <summary>
    ''' Counts the rows loaded from the database, not the rows left visible by a ViewBy filter.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property
    Public ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsCustomerOrder
        End Get
    End Property
    ''' <summary>
    ''' False only while LoadCustomerOrder is filling, which lets code that runs during the load
    ''' tell it apart from other changes.
    ''' </summary>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property
#End Region '------------------------------------------------------------------

#Region " PRIVATE ROUTINE "

    ''' <summary>
    ''' Builds the connection string and SELECT from the stored fragments, then refills the DataSet
    ''' and binds a fresh DataView. The grid is left unbound if the fill throws.
    ''' </summary>
    Private Sub sbrFillCustomerOrderGrid()
        ' An empty USER_ID selects Windows integrated security. Otherwise LOCAL_ADMIN selects the
        ' fixed login with SA_PASSWORD, and any other case uses the user's own credentials.
        If USER_ID = "" Then
            sEagleControlString = "Server=" & SERVER_NAME & ";DataBase =" & DATABASE _
            & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=" _
                                         & "sa" & "; Password=" & SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=" _
                                         & USER_ID & "; Password=" & PASSWORD & "; "
        End If
        '*****************************************************************
        Dim oConnection As New SqlClient.SqlConnection(sEagleControlString)
        ' Fragment order does not change the result, but fsFindOrderInstID must come first because
        ' it supplies the condition directly after WHERE. For example, FindByOrderInstID = 0 and
        ' FindByCustomerID = 42 give "WHERE OrderInstID > 0 AND CustomerID = 42 ORDER BY OrderID".
        Dim sString As String = "SELECT * FROM vCustomerOrder_Price_Store WHERE " _
        & fsFindOrderInstID & fsFindOrderNo & fsFindFieldID & fsFindCustomerID _
        & fsFindDeliveryCusID & fsFindProductID & fsFindORGANIZATION_ID _
        & fsFindProductStoreOrgID & fsFindPaymentID & fsFindShipID _
        & fsFindOrderClear & fsFindForecast & fsFindOrderPeriod _
        & fsFindETAPeriod & " ORDER BY " & osSortCustomerOrder

        Dim dpCustomerPrice As New SqlClient.SqlDataAdapter(sString, oConnection)
        ' The order number is the only value sent as a command parameter. It is added only when
        ' its fragment, which names @OrderNo, is part of the query.
        If fsFindOrderNo <> "" Then
            dpCustomerPrice.SelectCommand.Parameters.AddWithValue("@OrderNo", fsOrderNoValue)
        End If
        ' The grid is unbound before the table is cleared, so it does not track the emptied rows.
        ' Clear keeps the table's columns and removes only its rows.
        Me.DataSource = Nothing
        dsCustomerOrder.Clear()
        iRowCount = 0
        Try
            ' SqlDataAdapter.Fill opens and closes the connection itself. The table name must
            ' match the MappingName that ShowColumn gives the table style, or the styles do not
            ' apply.
            dpCustomerPrice.Fill(dsCustomerOrder, "dtCustomerOrder_Price")
            iRowCount = dsCustomerOrder.Tables("dtCustomerOrder_Price").Rows.Count
            ' A new view means the earlier RowFilter is gone, while the vsFilter fields still hold
            ' their values. The next ViewBy setter therefore sees a mismatch and reapplies the
            ' whole filter.
            dvCustomerOrder = New DataView(dsCustomerOrder.Tables("dtCustomerOrder_Price"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvCustomerOrder.AllowNew = False
            Me.DataSource = dvCustomerOrder
        Catch ex As Exception
            ' Any fill error is shown to the user rather than raised. The caller then finds
            ' RowCount at 0 and the grid unbound.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every public field, then reads the current grid row cell by cell. The cell indexes 0
    ''' to 36 follow the order in which ShowColumn adds column styles, so the two lists must change
    ''' together.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' This index refers to the bound DataView, so it reflects the current RowFilter and sort
        ' rather than the raw table.
        iRowIndex = Me.CurrentRowIndex
        piOrderID = Nothing
        piOrderInstID = Nothing
        piCustomerID = Nothing
        piProductID = Nothing
        piOfferID = Nothing
        piPriceID = Nothing
        piEmployeeID = Nothing
        psCompanyNameBranch = ""
        psOrderNo = ""
        psOfferNo = ""
        ' Defaults handed to callers when there is no row: today's date for both dates, a quantity
        ' of 1, and empty text.
        pyOrderDate = Today
        psProductNameNo = ""
        pdOrderQuantity = 1.0
        pdOrderBalance = Nothing
        pdClearQuantity = Nothing
        pdProductStock = Nothing
        pcProductTolerance = Nothing
        pdProductMOQ = Nothing
        psUnitSign = ""
        pyOrderETA = Today
        psSymbol = ""
        psCurrencyName = ""
        pmOrderPrice = Nothing
        pmOrderFee = Nothing
        pcOrderCharge = Nothing
        pcOfferTax = Nothing
        pcOfferGST = Nothing
        pmOrderExtended = Nothing
        pmOrderDiscountSum = Nothing
        ptOrderNote = ""
        piDeliveryPerID = Nothing
        ' Unlike the other IDs, ShipID defaults to -1 rather than 0.
        piShipID = -1
        psDeliveryAttention = ""
        psDeliveryTo = ""
        ptDeliveryAddress = ""
        pbOrderClear = False
        pbIntangibleItem = False
        ' Column 0 is tested for DBNull, and a null ProductStock (column 15) leaves its default. The
        ' conversions below expect every other column of a row with an OrderID to hold a value,
        ' because CInt, CDec, CDate, CStr and CBool of DBNull throw.
        If iRowIndex >= 0 Then
            ' A DBNull OrderID leaves every field at its default, exactly as a missing row does.
            If IsDBNull(Item(iRowIndex, 0)) = False Then
                piOrderID = CInt(Item(iRowIndex, 0))
                piOrderInstID = CInt(Item(iRowIndex, 1))
                piCustomerID = CInt(Item(iRowIndex, 2))
                piProductID = CInt(Item(iRowIndex, 3))
                piOfferID = CInt(Item(iRowIndex, 4))
                piPriceID = CInt(Item(iRowIndex, 5))
                piEmployeeID = CInt(Item(iRowIndex, 6))
                psCompanyNameBranch = CStr(Item(iRowIndex, 7))
                psOrderNo = CStr(Item(iRowIndex, 8))
                psOfferNo = CStr(Item(iRowIndex, 9))
                pyOrderDate = CDate(Item(iRowIndex, 10))
                psProductNameNo = CStr(Item(iRowIndex, 11))
                pdOrderQuantity = CDec(Item(iRowIndex, 12))
                pdOrderBalance = CDec(Item(iRowIndex, 13))
                pdClearQuantity = CDec(Item(iRowIndex, 14))
                If IsDBNull(Item(iRowIndex, 15)) = False Then pdProductStock = CDec(Item(iRowIndex, 15))
                pcProductTolerance = CDec(Item(iRowIndex, 16))
                pdProductMOQ = CDec(Item(iRowIndex, 17))
                psUnitSign = CStr(Item(iRowIndex, 18))
                pyOrderETA = CDate(Item(iRowIndex, 19))
                psSymbol = CStr(Item(iRowIndex, 20))
                psCurrencyName = CStr(Item(iRowIndex, 21))
                pmOrderPrice = CDec(Item(iRowIndex, 22))
                pmOrderFee = CDec(Item(iRowIndex, 23))
                pcOrderCharge = CDec(Item(iRowIndex, 24))
                pcOfferTax = CDec(Item(iRowIndex, 25))
                pcOfferGST = CDec(Item(iRowIndex, 26))
                pmOrderExtended = CDec(Item(iRowIndex, 27))
                pmOrderDiscountSum = CDec(Item(iRowIndex, 28))
                ptOrderNote = CStr(Item(iRowIndex, 29))
                piDeliveryPerID = CInt(Item(iRowIndex, 30))
                piShipID = CInt(Item(iRowIndex, 31))
                psDeliveryAttention = CStr(Item(iRowIndex, 32))
                psDeliveryTo = CStr(Item(iRowIndex, 33))
                ptDeliveryAddress = CStr(Item(iRowIndex, 34))
                pbOrderClear = CBool(Item(iRowIndex, 35))
                pbIntangibleItem = CBool(Item(iRowIndex, 36))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the combined vsFilter fragments to the loaded view. The grid is unbound while the
    ''' filter changes and then rebound.
    ''' </summary>
    Private Sub sbrViewCustomerOrder()
        ' Nothing is done when the filter text is unchanged and the grid is already showing this
        ' view, so repeated ViewBy calls with the same values cost nothing.
        If dvCustomerOrder.RowFilter = vsFilterOrderInstID & vsFilterCategoryID & vsFilterProductNameNo & vsFilterOrderNo & vsFilterOfferInstID AndAlso Me.DataSource Is dvCustomerOrder Then Exit Sub
        Me.DataSource = Nothing
        dvCustomerOrder.RowFilter = vsFilterOrderInstID & vsFilterCategoryID _
        & vsFilterProductNameNo & vsFilterOrderNo & vsFilterOfferInstID
        Me.DataSource = dvCustomerOrder
    End Sub

#End Region '---------------------------------------------------------------------


#Region " WRITE PROPERTIES "
    '------------------------------------------------------------
    Public WriteOnly Property FindByOrderInstID() As Integer
        Set(ByVal Value As Integer)
            ' 0 keeps the default of any positive OrderInstID. -2 selects only zero, -3 selects
            ' zero or positive, and any other value, including -1, is matched exactly. Example: 17
            ' gives " OrderInstID = 17 ".
            Select Case Value
                Case 0
                    fsFindOrderInstID = " OrderInstID > 0 "
                Case -2
                    fsFindOrderInstID = " OrderInstID = 0 "
                Case -3
                    fsFindOrderInstID = " OrderInstID >= 0 "
                Case Else
                    fsFindOrderInstID = " OrderInstID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Stores the order number as a parameter value rather than as text in the SQL. An empty string
    ''' drops the condition.
    ''' </summary>
    Public WriteOnly Property FindByOrderNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindOrderNo = " AND OrderNo = @OrderNo"
                fsOrderNoValue = Value
            Else
                fsFindOrderNo = ""
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 means no filter, -2 means the field is zero, and -3 means it is positive. Any other
    ''' number, negatives included, becomes an equality test. The three properties below follow the
    ''' same rule.
    ''' </summary>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFieldID = ""
                Case -2
                    fsFindFieldID = " AND FieldID =0 "
                Case -3
                    fsFindFieldID = " AND FieldID >0 "
                Case Else
                    fsFindFieldID = " AND FieldID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByCustomerID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindCustomerID = ""
                Case -2
                    fsFindCustomerID = " AND CustomerID =0 "
                Case -3
                    fsFindCustomerID = " AND CustomerID >0 "
                Case Else
                    fsFindCustomerID = " AND CustomerID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByDeliveryCusID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindDeliveryCusID = ""
                Case -2
                    fsFindDeliveryCusID = " AND DeliveryCusID =0 "
                Case -3
                    fsFindDeliveryCusID = " AND DeliveryCusID >0 "
                Case Else
                    fsFindDeliveryCusID = " AND DeliveryCusID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByProductID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindProductID = ""
                Case -2
                    fsFindProductID = " AND ProductID =0 "
                Case -3
                    fsFindProductID = " AND ProductID >0 "
                Case Else
                    fsFindProductID = " AND ProductID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Here any value of 0 or more, 0 included, is an equality test, and -2 removes the filter. So
    ''' 0 selects OrganizationID = 0 instead of clearing the filter as it does for FieldID.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Rows with a null ProductStoreOrgID pass the 0-or-more and -3 tests. Other negatives, such as
    ''' -1, test equality only and exclude those null rows.
    ''' </summary>
    Public WriteOnly Property FindByProductStoreOrgID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindProductStoreOrgID = " AND (ProductStoreOrgID  =" & Value & " OR ProductStoreOrgID IS NULL) "
                Case -2
                    fsFindProductStoreOrgID = ""
                Case -3
                    fsFindProductStoreOrgID = " AND (ProductStoreOrgID  >0 OR ProductStoreOrgID IS NULL) "
                Case Else
                    fsFindProductStoreOrgID = " AND ProductStoreOrgID  = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Same mapping as FindByORGANIZATION_ID: 0 or more is an equality test, -2 removes the filter
    ''' and -3 means positive.
    ''' </summary>
    Public WriteOnly Property FindByPaymentID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindPaymentID = " AND PaymentID = " & Value
                Case -2
                    fsFindPaymentID = ""
                Case -3
                    fsFindPaymentID = " AND PaymentID >0 "
                Case Else
                    fsFindPaymentID = " AND PaymentID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByShipID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindShipID = " AND ShipID = " & Value
                Case -2
                    fsFindShipID = ""
                Case -3
                    fsFindShipID = " AND ShipID >0 "
                Case Else
                    fsFindShipID = " AND ShipID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' eBoolean.None, or any unlisted value, removes the OrderClear condition.
    ''' </summary>
    Public WriteOnly Property FindByOrderClear() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindOrderClear = " AND OrderClear = 0 "
                Case eBoolean.Yes
                    fsFindOrderClear = " AND OrderClear = 1 "
                Case Else
                    fsFindOrderClear = ""
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByForecast() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindForecast = " AND Forecast = 0 "
                Case eBoolean.Yes
                    fsFindForecast = " AND Forecast = 1 "
                Case Else
                    fsFindForecast = ""
            End Select
        End Set
    End Property
#End Region '------------------------------------------------------------  

#Region " WRITE FIND PERIOD PROPERTIES "

    ''' <summary>
    ''' Selects a single day and clears both range bounds. A range set later therefore starts from
    ''' fresh defaults instead of stale ends.
    ''' </summary>
    Public WriteOnly Property FindByOrderDate() As Date
        Set(ByVal Value As Date)
            _FindByOrderDate = Value
            If Value <> Nothing Then
                fsFindOrderPeriod = " AND OrderDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindOrderPeriod = ""
            End If
            _FindFromOrderDate = Nothing
            _FindTillOrderDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Also used by FindTillOrderDate and the ETA setters: an unset Date equals Nothing, the
    ''' earliest Date, which is below any real date.
    ''' </summary>
    Public WriteOnly Property FindFromOrderDate() As Date
        Set(ByVal Value As Date)
            _FindFromOrderDate = Value
            If Value <> Nothing Then
                ' The first test is really "till not set", because an unset till is always earlier
                ' than a real from. A missing end becomes the far-future bound, and an end earlier
                ' than the new start is raised to the start.
                If _FindTillOrderDate < _FindFromOrderDate _
                                And _FindTillOrderDate = Nothing Then
                    _FindTillOrderDate = #12/31/2078#
                ElseIf _FindTillOrderDate < _FindFromOrderDate Then
                    _FindTillOrderDate = _FindFromOrderDate
                End If
                ' Setting a from date replaces any single-day filter, so only one kind of
                ' OrderDate condition is ever active.
                fsFindOrderPeriod = " AND OrderDate BETWEEN '" & _FindFromOrderDate.Date.ToString("yyy-MM-dd") _
                    & "' AND '" & _FindTillOrderDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindOrderPeriod = ""
            End If
            _FindByOrderDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' A missing start becomes the early fixed bound, and a start later than the new end is lowered
    ''' to the end. For example, a till date alone gives a range from the early bound to that date.
    ''' </summary>
    Public WriteOnly Property FindTillOrderDate() As Date
        Set(ByVal Value As Date)
            _FindTillOrderDate = Value
            If Value <> Nothing Then
                If _FindFromOrderDate = Nothing Then
                    _FindFromOrderDate = #1/1/1920#
                ElseIf _FindFromOrderDate > _FindTillOrderDate Then
                    _FindFromOrderDate = _FindTillOrderDate
                End If
                fsFindOrderPeriod = " AND OrderDate BETWEEN '" & _FindFromOrderDate.Date.ToString("yyy-MM-dd") _
                    & "' AND '" & _FindTillOrderDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindOrderPeriod = ""
            End If
            _FindByOrderDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Same logic as the OrderDate setters, applied to OrderETA through fsFindETAPeriod.
    ''' </summary>
    Public WriteOnly Property FindByETA() As Date
        Set(ByVal Value As Date)
            _FindByETA = Value
            If Value <> Nothing Then
                fsFindETAPeriod = " AND OrderETA = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindETAPeriod = ""
            End If
            _FindFromETA = Nothing
            _FindTillETA = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Mirrors FindFromOrderDate: a missing end becomes the far-future bound, and an end earlier
    ''' than the start is raised to it.
    ''' </summary>
    Public WriteOnly Property FindFromETA() As Date
        Set(ByVal Value As Date)
            _FindFromETA = Value
            If Value <> Nothing Then
                If _FindTillETA < _FindFromETA _
                                And _FindTillETA = Nothing Then
                    _FindTillETA = #12/31/2078#
                ElseIf _FindTillETA < _FindFromETA Then
                    _FindTillETA = _FindFromETA
                End If
                fsFindETAPeriod = " AND OrderETA BETWEEN '" & _FindFromETA.Date.ToString("yyy-MM-dd") _
                    & "' AND '" & _FindTillETA.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindETAPeriod = ""
            End If
            _FindByETA = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Mirrors FindTillOrderDate: a missing start becomes the early bound, and a start later than
    ''' the end is lowered to it.
    ''' </summary>
    Public WriteOnly Property FindTillETA() As Date
        Set(ByVal Value As Date)
            _FindTillETA = Value
            If Value <> Nothing Then
                If _FindFromETA = Nothing Then
                    _FindFromETA = #1/1/1920#
                ElseIf _FindFromETA > _FindTillETA Then
                    _FindFromETA = _FindTillETA
                End If
                fsFindETAPeriod = " AND OrderETA BETWEEN '" & _FindFromETA.Date.ToString("yyy-MM-dd") _
                    & "' AND '" & _FindTillETA.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindETAPeriod = ""
            End If
            _FindByETA = Nothing
        End Set
    End Property
#End Region '------------------------------------------------------------

#Region " WRITE VIEW PROPERTIES "
    '------------------------------------------------------------ 
    Public WriteOnly Property ViewByOrderInstID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or negative falls back to any positive OrderInstID. Rows with OrderInstID 0,
            ' loaded by FindByOrderInstID -2 or -3, are therefore hidden once any ViewBy setter
            ' runs.
            If Value > 0 Then
                vsFilterOrderInstID = "OrderInstID = " & Value.ToString
            Else
                vsFilterOrderInstID = "OrderInstID >0 "
            End If
            Call sbrViewCustomerOrder()
        End Set
    End Property
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' Non-positive values clear the category condition. The view changes at once, with no
            ' reload.
            If Value > 0 Then
                vsFilterCategoryID = " AND CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = ""
            End If
            Call sbrViewCustomerOrder()
        End Set
    End Property
    Public WriteOnly Property ViewByProductNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Single quotes are doubled, and [, ], * and % are each wrapped in brackets so
                ' that LIKE treats them as plain characters. Example: "50% O'Neil" becomes "50[%]
                ' O''Neil" inside the pattern.
                vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterProductNameNo = ""
            End If
            Call sbrViewCustomerOrder()
        End Set
    End Property
    Public WriteOnly Property ViewByOrderNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Doubling single quotes keeps an order number such as "A'1" inside the quoted
                ' literal.
                vsFilterOrderNo = "AND OrderNo = '" & Value.ToString.Replace("'", "''") & "'"
            Else
                vsFilterOrderNo = ""
            End If
            Call sbrViewCustomerOrder()
        End Set
    End Property
    Public WriteOnly Property ViewByOfferInstID() As Integer
        Set(ByVal Value As Integer)
            ' Non-positive values clear the OfferInstID condition.
            If Value > 0 Then
                vsFilterOfferInstID = " AND OfferInstID = " & Value.ToString
            Else
                vsFilterOfferInstID = ""
            End If
            Call sbrViewCustomerOrder()
        End Set
    End Property
    ''' <summary>
    ''' Only changes the ORDER BY text used by the next LoadCustomerOrder. Rows already loaded keep
    ''' their order.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ETA
                    osSortCustomerOrder = " OrderETA "
                Case eSortOrder.ETA_Desc
                    osSortCustomerOrder = " OrderETA DESC "
                Case eSortOrder.OrderID
                    osSortCustomerOrder = " OrderID "
                Case eSortOrder.OrderID_Desc
                    osSortCustomerOrder = " OrderID DESC "
                Case eSortOrder.ItemNameNo
                    osSortCustomerOrder = " ItemName, ItemNo "
                Case eSortOrder.ItemNameNo_Desc
                    osSortCustomerOrder = " ItemName DESC, ItemNo DESC "
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the whole table style each time it is set. Widths come from the grid's width at
    ''' that moment, so the style must be set again after a resize to refit the columns.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' Old styles are removed first, so repeated sets never leave two styles mapped to the
            ' same table.
            Me.TableStyles.Clear()

            ' MappingName must equal the table name used by the fill for these styles to take
            ' effect.
            Dim cstOrderCus As New DataGridTableStyle
            With cstOrderCus
                .MappingName = "dtCustomerOrder_Price"
                .AlternatingBackColor = Color.WhiteSmoke
            End With
            Dim gcOrderID As New DataGridTextBoxColumn
            With gcOrderID
                .MappingName = "OrderID"
                .HeaderText = "OrdID"
                ' Every column starts at width 0, which hides it. The Select below widens only the
                ' columns that the chosen style shows.
                .Width = 0
            End With
            Dim gcOrderInstID As New DataGridTextBoxColumn
            With gcOrderInstID
                .MappingName = "OrderInstID"
                .HeaderText = "OrdIID"
                .Width = 0
            End With
            Dim gcCustomerID As New DataGridTextBoxColumn
            With gcCustomerID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With
            Dim gcProductID As New DataGridTextBoxColumn
            With gcProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With
            Dim gcOfferID As New DataGridTextBoxColumn
            With gcOfferID
                .MappingName = "OfferID"
                .HeaderText = "OffID"
                .Width = 0
            End With
            Dim gcPriceID As New DataGridTextBoxColumn
            With gcPriceID
                .MappingName = "PriceID"
                .HeaderText = "PriID"
                .Width = 0
            End With
            Dim gcEmpID As New DataGridTextBoxColumn
            With gcEmpID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            Dim gcDeliveryPerID As New DataGridTextBoxColumn
            With gcDeliveryPerID
                .MappingName = "DeliveryPerID"
                .HeaderText = "DelPerID"
                .Width = 0
            End With
            Dim gcOrganizationID As New DataGridTextBoxColumn
            With gcOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With
            Dim gcPaymentID As New DataGridTextBoxColumn
            With gcPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With
            Dim gcShipID As New DataGridTextBoxColumn
            With gcShipID
                .MappingName = "ShipID"
                .HeaderText = "ShpID"
                .Width = 0
            End With

            Dim gcOrderNo As New DataGridTextBoxColumn
            With gcOrderNo
                .MappingName = "OrderNo"
                .HeaderText = "Order No"
                .Width = 0
            End With
            Dim gcOfferNo As New DataGridTextBoxColumn
            With gcOfferNo
                .MappingName = "OfferNo"
                .HeaderText = "Offer No"
                .Width = 0
            End With
            Dim gcOrderDate As New DataGridTextBoxColumn
            With gcOrderDate
                .MappingName = "OrderDate"
                .HeaderText = "Ord Date"
                .Format = FORMAT_DATE
                .Width = 0
            End With
            Dim gcCompanyNameBranch As New DataGridTextBoxColumn
            With gcCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With
            Dim gcProductNameNo As New DataGridTextBoxColumn
            With gcProductNameNo
                .MappingName = "ProductNameNo"
                .HeaderText = "Product"
                .Width = 0
            End With
            Dim gcOrderQuantity As New DataGridTextBoxColumn
            With gcOrderQuantity
                .MappingName = "OrderQuantity"
                .HeaderText = "Ord Qty"
                .Format = FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            Dim gcUnitSign As New DataGridTextBoxColumn
            With gcUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With
            Dim gcSymbol As New DataGridTextBoxColumn
            With gcSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            Dim gcCurrencyName As New DataGridTextBoxColumn
            With gcCurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With
            Dim gcOrderPrice As New DataGridTextBoxColumn
            With gcOrderPrice
                .MappingName = "OrderPrice"
                .HeaderText = "Price"
                .Format = FORMAT_UNIT_PRICE
                .Width = 0
            End With
            Dim gcOrderFee As New DataGridTextBoxColumn
            With gcOrderFee
                .MappingName = "OrderFee"
                .HeaderText = "Fee"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With
            Dim gcOrderCharge As New DataGridTextBoxColumn
            With gcOrderCharge
                .MappingName = "OrderCharge"
                .HeaderText = "Chrg"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim gcOfferTax As New DataGridTextBoxColumn
            With gcOfferTax
                .MappingName = "OfferTax"
                .HeaderText = "Tax"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim gcOfferGST As New DataGridTextBoxColumn
            With gcOfferGST
                .MappingName = "OfferGST"
                .HeaderText = "GST"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim gcOrderExtended As New DataGridTextBoxColumn
            With gcOrderExtended
                .MappingName = "OrderExtended"
                .HeaderText = "Extended"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With
            Dim gcOrderDiscountSum As New DataGridTextBoxColumn
            With gcOrderDiscountSum
                .MappingName = "OrderDiscountSum"
                .HeaderText = "Gross"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With
            Dim gcOrderETA As New DataGridTextBoxColumn
            With gcOrderETA
                .MappingName = "OrderETA"
                .HeaderText = "ETA"
                .Format = FORMAT_DATE
                .Width = 0
            End With
            Dim gcProductMOQ As New DataGridTextBoxColumn
            With gcProductMOQ
                .MappingName = "ProductMOQ"
                .HeaderText = "MOQ"
                .Format = FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With
            Dim gcClearQuantity As New DataGridTextBoxColumn
            With gcClearQuantity
                .MappingName = "ClearQuantity"
                .HeaderText = "Clr Qty"
                .Format = FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With
            Dim gcProductStock As New DataGridTextBoxColumn
            With gcProductStock
                .MappingName = "ProductStock"
                .HeaderText = "Stock"
                .Format = FORMAT_PRODUCT_QUANTITY
                .Width = 0
                ' A null stock value is shown as a dash. sbrTransferToVariable likewise leaves
                ' pdProductStock at its default for a null.
                .NullText = "-"
            End With
            Dim gcOrderBalance As New DataGridTextBoxColumn
            With gcOrderBalance
                .MappingName = "OrderBalance"
                .HeaderText = "Ord Bal"
                .Format = FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With
            Dim gcProductTolerance As New DataGridTextBoxColumn
            With gcProductTolerance
                .MappingName = "ProductTolerance"
                .HeaderText = "Tol"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim gcDeliveryAttention As New DataGridTextBoxColumn
            With gcDeliveryAttention
                .MappingName = "DeliveryAttention"
                .HeaderText = "Delivery Attention"
                .Width = 0
            End With
            Dim gcDeliveryTo As New DataGridTextBoxColumn
            With gcDeliveryTo
                .MappingName = "DeliveryTo"
                .HeaderText = "Delivery To"
                .Width = 0
            End With
            Dim gcDeliveryAddress As New DataGridTextBoxColumn
            With gcDeliveryAddress
                .MappingName = "DeliveryAddress"
                .HeaderText = "Delivery Address"
                .Width = 0
            End With
            Dim gcOrderNote As New DataGridTextBoxColumn
            With gcOrderNote
                .MappingName = "OrderNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            Dim gcOrderClear As New DataGridBoolColumn
            With gcOrderClear
                .MappingName = "OrderClear"
                .HeaderText = "Ord Clr"
                .Width = 0
            End With
            Dim gcForecast As New DataGridBoolColumn
            With gcForecast
                .MappingName = "Forecast"
                .HeaderText = "Forecast"
                .Width = 0
            End With
            Dim gcIntangibleItem As New DataGridBoolColumn
            With gcIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With

            With cstOrderCus.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.CustomerOrder_Auto
                        ' The reserved 70 pixels are the ETA column, and the fractions 0.45, 0.15,
                        ' 0.1, 0.15 and 0.15 sum to 1, filling the rest. Example: for a width of
                        ' 600, 600 - 57 - 70 = 473, and the product column gets 473 × 0.45 ≈ 213.
                        gcProductNameNo.Width = (Me.Width - iRowHeaderWidth - 70) * 0.45
                        With gcOrderQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        gcUnitSign.Width = (Me.Width - iRowHeaderWidth - 70) * 0.1
                        With gcOrderPrice
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With gcOrderExtended
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        gcOrderETA.Width = 70

                    ' The reserved 270 pixels equal the fixed widths 90 + 70 + 70 + 40, and the
                    ' six fractions again sum to 1.
                    Case eGridStyle.CustomerOrderQuery_Auto
                        gcOrderNo.Width = 90
                        gcOrderDate.Width = 70
                        gcProductNameNo.Width = (Me.Width - iRowHeaderWidth - 270) * 0.35
                        With gcOrderQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 270) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With gcOrderBalance
                            .Width = (Me.Width - iRowHeaderWidth - 270) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With gcProductStock
                            .Width = (Me.Width - iRowHeaderWidth - 270) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        gcUnitSign.Width = (Me.Width - iRowHeaderWidth - 270) * 0.1
                        gcOrderETA.Width = 70
                        gcOrderNote.Width = (Me.Width - iRowHeaderWidth - 270) * 0.1
                        With gcOrderClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With

                    ' The reserved 160 pixels equal order number 90 plus ETA 70. The fractions
                    ' 0.45, 0.2, 0.2 and 0.15 sum to 1.
                    Case eGridStyle.DeliveryOrder_Auto
                        gcOrderNo.Width = 90
                        gcOrderETA.Width = 70
                        gcProductNameNo.Width = (Me.Width - iRowHeaderWidth - 160) * 0.45
                        With gcOrderBalance
                            .Width = (Me.Width - iRowHeaderWidth - 160) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With gcProductStock
                            .Width = (Me.Width - iRowHeaderWidth - 160) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        gcUnitSign.Width = (Me.Width - iRowHeaderWidth - 160) * 0.15
                End Select
                ' The order of these Add calls fixes the column indexes read in
                ' sbrTransferToVariable, from OrderID at 0 to IntangibleItem at 36. Inserting,
                ' removing or moving a column here shifts every later index there.
                .Add(gcOrderID)
                .Add(gcOrderInstID)
                .Add(gcCustomerID)
                .Add(gcProductID)
                .Add(gcOfferID)
                .Add(gcPriceID)
                .Add(gcEmpID)
                .Add(gcCompanyNameBranch)
                .Add(gcOrderNo)
                .Add(gcOfferNo)
                .Add(gcOrderDate)
                .Add(gcProductNameNo)
                .Add(gcOrderQuantity)
                .Add(gcOrderBalance)
                .Add(gcClearQuantity)
                .Add(gcProductStock)
                .Add(gcProductTolerance)
                .Add(gcProductMOQ)
                .Add(gcUnitSign)
                .Add(gcOrderETA)
                .Add(gcSymbol)
                .Add(gcCurrencyName)
                .Add(gcOrderPrice)
                .Add(gcOrderFee)
                .Add(gcOrderCharge)
                .Add(gcOfferTax)
                .Add(gcOfferGST)
                .Add(gcOrderExtended)
                .Add(gcOrderDiscountSum)
                .Add(gcOrderNote)
                .Add(gcDeliveryPerID)
                .Add(gcShipID)
                .Add(gcDeliveryAttention)
                .Add(gcDeliveryTo)
                .Add(gcDeliveryAddress)
                .Add(gcOrderClear)
                .Add(gcIntangibleItem)
            End With
            Me.TableStyles.Add(cstOrderCus)
        End Set
    End Property
#End Region '------------------------------------------------------------


End Class
