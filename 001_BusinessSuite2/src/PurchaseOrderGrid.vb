' Shows purchase-order lines from a SQL Server view in a read-only WinForms DataGrid, and copies
' the selected row into public fields for the calling form. The Find* setters build WHERE
' fragments and SortBy sets the ORDER BY; none of these takes effect until LoadPurchaseOrder runs
' the query again. The ViewBy* setters filter the rows already loaded, through the DataView,
' without going back to the server. ShowColumn builds the column layout. The order in which it
' adds columns is the cell order that TransferToVariable reads by index, so the two must be
' changed together.
Imports System.Data.SqlClient
Imports System.ComponentModel

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class PurchaseOrderGrid : Inherits DataGrid
#Region "Variables for Searching and Sorting"
    ''' <summary>
    ''' Each fsFind field holds a piece of SQL WHERE text. Only fsFindPurchaseInstID has no leading
    ''' AND, because it comes straight after WHERE, so it must never be empty. The others either
    ''' start with " AND" or are empty. Fields that were never set are Nothing, and the &amp;
    ''' operator joins them as empty text.
    ''' </summary>
    Private fsFindPurchaseInstID, fsFindORGANIZATION_ID, fsFindWarehouseOrgID, fsFindShipOrgID, fsFindBillOrgID As String
    Private fsFindPurchaseNo, fsFindFieldID, fsFindSupplierID, fsFindMaterialID, fsFindPurchaseClear, fsFindPurchaseInstPrint As String
#End Region

#Region "Load Arrangement, Filter and Sort 13/10/2003"
    ''' <summary>
    ''' This instance is not read anywhere in the shown code. The connection settings come from
    ''' shared members reached through the type name instead.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2
    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' This flag stays True except while LoadPurchaseOrder is refilling the data. Other code can
    ''' read it through NotLoadDataSet to tell whether a load is in progress.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    ''' <summary>
    ''' The view is replaced with a new one on every fill. Any RowFilter set on the old view is
    ''' therefore gone after a reload, until the next ViewBy call applies it again.
    ''' </summary>
    Private dvPurchaseOrder As New DataView
    Private dsPurchaseOrder As New DataSet
    ''' <summary>
    ''' The row header width is subtracted from the grid width before ShowColumn shares out the
    ''' space for the proportional columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57
    ''' <summary>
    ''' These public fields receive the values of the current row in TransferToVariable. Callers
    ''' read them directly after making that call.
    ''' </summary>
    Public piPurchaseID, piPurchaseInstID, piSupplierID, piMaterialID, piQuoteID, piCostID, piEmployeeID As Integer
    Public psPurchaseNo, psQuoteNo, psCompanyNameBranch, psMaterialNameNo, psUnitSign, psSymbol, psCurrencyName As String
    Public ptPurchaseNote As String
    Public pyPurchaseDate, pyPurchaseETA As Date
    Public pdPurchaseQuantity, pdClearQuantity, pdPurchaseBalance, pdMaterialStock, pcMaterialTolerance, pdMaterialMOQ As Decimal
    Public pmPurchaseCost, pmPurchaseFee, pmPurchaseSurcharge, pmPurchaseExtended, pmPurchaseDiscountSum As Decimal
    Public pcPurchaseCharge, pcQuoteTax, pcQuoteGST As Decimal
    Public pbPurchaseClear, pbIntangibleItem As Boolean

    ''' <summary>
    ''' Sets defaults so that a first LoadPurchaseOrder call produces a valid query and filter. The
    ''' WHERE clause starts with "PurchaseInstID &gt; 0" and rows are ordered by PurchaseID, before
    ''' any Find or Sort property is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        fsFindPurchaseInstID = " PurchaseInstID > 0 "
        osSortPurchaseOrder = " PurchaseID "
        vsFilterPurchaseInstID = "PurchaseInstID > 0 "

    End Sub

    ''' <summary>
    ''' Selects which column layout ShowColumn builds. Only the named cases get visible columns; all
    ''' other columns stay at width zero.
    ''' </summary>
    Public Enum eGridStyle
        PurchaseOrder_Auto
        PurchaseOrderQuery_Auto
        MaterialReceive_Auto
    End Enum
    Public Enum eSortOrder
        ETA
        ETA_Desc
        PurchaseID
        PurchaseID_Desc
        MaterialID
        MaterialID_Desc
        MaterialNameNo
        MaterialNameNo_Desc
    End Enum
    Public Enum eDesign
        No
        Yes
    End Enum
    ''' <summary>
    ''' Three-state value for the bit-column filters. None adds no condition, Yes matches 1 and No
    ''' matches 0.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    ''' <summary>
    ''' Runs the query with the current Find and Sort settings. The flag is lowered for the duration
    ''' of the fill. The fill catches its own errors, so the flag is always raised again afterwards.
    ''' </summary>
    Public Sub LoadPurchaseOrder()
        _NotLoadDataSet = False
        sbrFillPurchaseOrderGrid()
        _NotLoadDataSet = True

    End Sub
    ''' <summary>
    ''' Must be called after the user moves to a row and before the public p* fields are read. Until
    ''' then the fields keep the values from the last call.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub
    ''' <summary>
    ''' Counts the rows the server returned in the last fill, not the rows left visible after a
    ''' ViewBy filter.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property
    ''' <summary>
    ''' Holds the row index captured by the last TransferToVariable call. It is -1 when the grid had
    ''' no current row.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property
    ''' <summary>
    ''' Returns the same DataSet object that each load clears and refills, so callers holding it see
    ''' the new rows after a reload.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsPurchaseOrder
        End Get
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property
    ''' <summary>
    ''' Any value other than No sets the flag; the flag is not read elsewhere in the shown code.
    ''' </summary>
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then bDesign = False Else bDesign = True
        End Set
    End Property
    ''' <summary>
    ''' Picks a login from the shared settings. An empty USER_ID means Windows integrated login.
    ''' LOCAL_ADMIN means the sa account with SA_PASSWORD. Otherwise the stored user name and
    ''' password are used.
    ''' </summary>
    Private Sub sbrFillPurchaseOrderGrid()

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If
        Dim sqlPurchaseOrder As SqlConnection = New SqlConnection(sEagleControlString)
        ' With only the constructor defaults, this gives "SELECT * FROM
        ' vPurchaseOrder_Cost_Warehouse WHERE  PurchaseInstID > 0  ORDER BY  PurchaseID ". Each
        ' Find fragment brings its own leading AND, and the date fragments follow the same rule.
        Dim sqlUsedPurchaseOrder As String = "SELECT * FROM vPurchaseOrder_Cost_Warehouse WHERE " & fsFindPurchaseInstID & fsFindORGANIZATION_ID & fsFindWarehouseOrgID & fsFindShipOrgID & fsFindBillOrgID & fsFindPurchaseNo & fsFindFieldID & fsFindSupplierID & fsFindMaterialID & fsFindPurchaseClear & fsFindPurchaseInstPrint & fsFindPurchasePeriod & fsFindETAPeriod & " ORDER BY " & osSortPurchaseOrder
        ' The adapter opens and closes the connection itself inside Fill, so no explicit Open or
        ' Close is needed.
        Dim daPurchaseOrder As SqlDataAdapter = New SqlDataAdapter(sqlUsedPurchaseOrder, sqlPurchaseOrder)

        ' Unbinding before clearing keeps the grid from reacting to the table being emptied under
        ' it. RowCount reads 0 if the fill then fails.
        Me.DataSource = Nothing
        dsPurchaseOrder.Clear()
        iRowCount = 0

        Try
            ' The table name must match the MappingName set in ShowColumn, or the grid ignores the
            ' custom column style.
            daPurchaseOrder.Fill(dsPurchaseOrder, "dtPurchaseOrder_Cost")
            iRowCount = dsPurchaseOrder.Tables("dtPurchaseOrder_Cost").Rows.Count
            dvPurchaseOrder = New DataView(dsPurchaseOrder.Tables("dtPurchaseOrder_Cost"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvPurchaseOrder.AllowNew = False
            Me.DataSource = dvPurchaseOrder
        Catch ex As Exception
            ' On any failure the error text is shown, the grid stays unbound and RowCount stays 0.
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when there is no current row. In that case every field keeps the
        ' default set below.
        iRowIndex = Me.CurrentRowIndex
        piPurchaseID = 0
        piPurchaseInstID = 0
        piSupplierID = 0
        piMaterialID = 0
        piQuoteID = 0
        piCostID = 0
        piEmployeeID = 0
        psCompanyNameBranch = ""
        psPurchaseNo = ""
        psQuoteNo = ""
        pyPurchaseDate = Today
        psMaterialNameNo = ""
        ' The defaults apply both when no row is selected and when the selected row has no
        ' PurchaseID. The quantity starts at 1 and both dates start at today.
        pdPurchaseQuantity = 1
        pdPurchaseBalance = 0
        pdClearQuantity = 0
        pdMaterialStock = 0
        pcMaterialTolerance = 0
        pdMaterialMOQ = 0
        psUnitSign = ""
        pyPurchaseETA = Today
        psSymbol = ""
        psCurrencyName = ""
        pmPurchaseCost = 0
        pmPurchaseFee = 0
        pcPurchaseCharge = 0
        pcQuoteTax = 0
        pcQuoteGST = 0
        pmPurchaseExtended = 0
        pmPurchaseDiscountSum = 0
        pmPurchaseSurcharge = 0
        ptPurchaseNote = ""
        pbPurchaseClear = False
        pbIntangibleItem = False
        If iRowIndex >= 0 Then
            ' A DBNull first cell leaves the defaults in place rather than reading the rest of the
            ' row.
            If IsDBNull(Me.Item(iRowIndex, 0)) Then Exit Sub
            ' Every layout falls into Case Else, so the same index mapping is used whatever
            ' ShowColumn is.
            Select Case _ShowColumn

                Case Else
                    ' Item(row, column) counts columns in the order ShowColumn adds them, not the
                    ' order of the view's fields. PurchaseID must stay at 0, PurchaseInstID at 1
                    ' and so on, up to IntangibleItem at 32.
                    piPurchaseID = Me.Item(iRowIndex, 0)
                    piPurchaseInstID = Me.Item(iRowIndex, 1)
                    piSupplierID = Me.Item(iRowIndex, 2)
                    piMaterialID = Me.Item(iRowIndex, 3)
                    piQuoteID = Me.Item(iRowIndex, 4)
                    piCostID = Me.Item(iRowIndex, 5)
                    piEmployeeID = Me.Item(iRowIndex, 6)
                    psCompanyNameBranch = Me.Item(iRowIndex, 7)
                    psPurchaseNo = Me.Item(iRowIndex, 8)
                    psQuoteNo = Me.Item(iRowIndex, 9)
                    pyPurchaseDate = Me.Item(iRowIndex, 10)
                    psMaterialNameNo = Me.Item(iRowIndex, 11)
                    pdPurchaseQuantity = Me.Item(iRowIndex, 12)
                    pdPurchaseBalance = Me.Item(iRowIndex, 13)
                    pdClearQuantity = Me.Item(iRowIndex, 14)
                    pdMaterialStock = Me.Item(iRowIndex, 15)
                    pcMaterialTolerance = Me.Item(iRowIndex, 16)
                    pdMaterialMOQ = Me.Item(iRowIndex, 17)
                    psUnitSign = Me.Item(iRowIndex, 18)
                    pyPurchaseETA = Me.Item(iRowIndex, 19)
                    psSymbol = Me.Item(iRowIndex, 20)
                    psCurrencyName = Me.Item(iRowIndex, 21)
                    pmPurchaseCost = Me.Item(iRowIndex, 22)
                    pmPurchaseFee = Me.Item(iRowIndex, 23)
                    pcPurchaseCharge = Me.Item(iRowIndex, 24)
                    pcQuoteTax = Me.Item(iRowIndex, 25)
                    pcQuoteGST = Me.Item(iRowIndex, 26)
                    pmPurchaseExtended = Me.Item(iRowIndex, 27)
                    pmPurchaseDiscountSum = Me.Item(iRowIndex, 28)
                    pmPurchaseSurcharge = Me.Item(iRowIndex, 29)
                    ptPurchaseNote = Me.Item(iRowIndex, 30)
                    pbPurchaseClear = Me.Item(iRowIndex, 31)
                    pbIntangibleItem = Me.Item(iRowIndex, 32)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the local row filter from the four vsFilter parts. vsFilterPurchaseInstID always
    ''' holds a clause, so the other parts can each start with AND.
    ''' </summary>
    Private Sub sbrViewPurchaseOrder()
        ' Skips the rebind when the filter text is unchanged and the grid is already bound to this
        ' view. This avoids a needless refresh.
        If dvPurchaseOrder.RowFilter = vsFilterPurchaseInstID & vsFilterCategoryID & vsFilterMaterialNameNo & vsFilterPurchaseNo AndAlso Me.DataSource Is dvPurchaseOrder Then Exit Sub
        ' The grid is unbound while the filter changes and then bound again, so it redraws from
        ' the filtered view.
        Me.DataSource = Nothing
        dvPurchaseOrder.RowFilter = vsFilterPurchaseInstID & vsFilterCategoryID & vsFilterMaterialNameNo & vsFilterPurchaseNo
        Me.DataSource = dvPurchaseOrder
    End Sub

    Public WriteOnly Property FindByPurchaseInstID() As Integer
        Set(ByVal Value As Integer)
            ' 0 means any positive ID. -2 means exactly 0, and -3 means 0 or above. Any other
            ' value, negatives included, is matched exactly. This is the only Find fragment with
            ' no AND, because it is always the first condition.
            Select Case Value
                Case 0 'All
                    fsFindPurchaseInstID = " PurchaseInstID > 0 "
                Case -2 'Empty
                    fsFindPurchaseInstID = " PurchaseInstID = 0 "
                Case -3 'Not Empty
                    fsFindPurchaseInstID = " PurchaseInstID >= 0 "
                Case Else
                    fsFindPurchaseInstID = " PurchaseInstID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByPurchaseNo() As String
        Set(ByVal Value As String)
            ' Single quotes are doubled so that the value stays inside an N-prefixed Unicode
            ' literal. For example, O'B becomes N'O''B'. An empty value removes the condition.
            If Value <> "" Then
                fsFindPurchaseNo = " AND PurchaseNo = N'" & Replace(Value, "'", "''") & "'"
            Else
                fsFindPurchaseNo = ""
            End If
        End Set
    End Property
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            ' 0 removes the condition, -2 matches FieldID 0, and -3 matches positive IDs. Other
            ' values are matched exactly.
            Select Case Value
                Case 0 'All
                    fsFindFieldID = ""
                Case -2 'Empty
                    fsFindFieldID = " AND FieldID =0 "
                Case -3 'Not Empty
                    fsFindFieldID = " AND FieldID >0 "
                Case Else
                    fsFindFieldID = " AND FieldID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindBySupplierID() As Integer
        Set(ByVal Value As Integer)
            ' Same coding as FindByFieldID: 0 means all, -2 means exactly 0, -3 means above 0, and
            ' anything else is an exact match on SupplierID.
            Select Case Value
                Case 0 'All
                    fsFindSupplierID = ""
                Case -2 'Empty
                    fsFindSupplierID = " AND SupplierID =0 "
                Case -3 'Not Empty
                    fsFindSupplierID = " AND SupplierID >0 "
                Case Else
                    fsFindSupplierID = " AND SupplierID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByMaterialID() As Integer
        Set(ByVal Value As Integer)
            ' Same coding as FindByFieldID, applied to MaterialID.
            Select Case Value
                Case 0 'All
                    fsFindMaterialID = ""
                Case -2 'Empty
                    fsFindMaterialID = " AND MaterialID =0 "
                Case -3 'Not Empty
                    fsFindMaterialID = " AND MaterialID >0 "
                Case Else
                    fsFindMaterialID = " AND MaterialID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Cases are tried in order, so 0 and every positive value match the first case and
            ' filter on that exact OrganizationID. -2 removes the condition, -3 keeps positive IDs
            ' and -4 keeps 0 and above. Other negatives, such as -5, become "OrganizationID = -5".
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2 'All
                    fsFindORGANIZATION_ID = ""
                Case -3 'Not Empty
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case -4 'Not Empty
                    fsFindORGANIZATION_ID = " AND OrganizationID >=0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByWarehouseOrgID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or positive values also keep rows with no warehouse. For example, 7 gives
            ' "(WarehouseOrgID =7 OR WarehouseOrgID IS NULL)". -2 removes the condition, -3 keeps
            ' positive or NULL, and other negatives are matched exactly.
            Select Case Value
                Case Is >= 0
                    fsFindWarehouseOrgID = " AND (WarehouseOrgID  =" & Value & " OR WarehouseOrgID IS NULL) "
                Case -2 'All
                    fsFindWarehouseOrgID = ""
                Case -3 'Not Empty
                    fsFindWarehouseOrgID = " AND (WarehouseOrgID  >0 OR WarehouseOrgID IS NULL) "
                Case Else
                    fsFindWarehouseOrgID = " AND WarehouseOrgID  = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByShipOrgID() As Integer
        Set(ByVal Value As Integer)
            ' Cases are tried in order: 0 and above give an exact match, -2 removes the condition,
            ' -3 keeps positive IDs, and other negatives are matched exactly.
            Select Case Value
                Case Is >= 0
                    fsFindShipOrgID = " AND ShipOrgID = " & Value
                Case -2 'All
                    fsFindShipOrgID = ""
                Case -3 'Not Empty
                    fsFindShipOrgID = " AND ShipOrgID >0 "
                Case Else
                    fsFindShipOrgID = " AND ShipOrgID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByBillOrgID() As Integer
        Set(ByVal Value As Integer)
            ' Same order and coding as FindByShipOrgID, applied to BillOrgID.
            Select Case Value
                Case Is >= 0
                    fsFindBillOrgID = " AND BillOrgID = " & Value
                Case -2 'All
                    fsFindBillOrgID = ""
                Case -3 'Not Empty
                    fsFindBillOrgID = " AND BillOrgID >0 "
                Case Else
                    fsFindBillOrgID = " AND BillOrgID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByPurchaseClear() As eBoolean
        Set(ByVal Value As eBoolean)
            ' eBoolean.None, and any value outside the enum, removes the condition.
            Select Case Value
                Case eBoolean.No
                    fsFindPurchaseClear = " AND PurchaseClear = 0 "
                Case eBoolean.Yes
                    fsFindPurchaseClear = " AND PurchaseClear = 1 "
                Case Else
                    fsFindPurchaseClear = ""
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByPurchaseInstPrint() As eBoolean
        Set(ByVal Value As eBoolean)
            ' Works the same way as FindByPurchaseClear, on the PurchaseInstPrint bit column.
            Select Case Value
                Case eBoolean.No
                    fsFindPurchaseInstPrint = " AND PurchaseInstPrint = 0 "
                Case eBoolean.Yes
                    fsFindPurchaseInstPrint = " AND PurchaseInstPrint = 1 "
                Case Else
                    fsFindPurchaseInstPrint = ""
            End Select

        End Set
    End Property

    ''' <summary>
    ''' These hold the last single date and range ends. Nothing in VB is Date.MinValue, which the
    ''' setters treat as "not set".
    ''' </summary>
    Dim _FindByPurchaseDate, _FindFromPurchaseDate, _FindTillPurchaseDate As Date
    Dim fsFindPurchasePeriod As String
    ''' <summary>
    ''' A single date replaces any range: the range ends go back to MinValue, so a later From or
    ''' Till setter starts from scratch. Passing MinValue removes the date condition altogether.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseDate() As Date
        Set(ByVal Value As Date)
            _FindByPurchaseDate = Value
            If Value <> System.DateTime.MinValue Then
                ' The date is written as year-month-day text inside quotes for the server to
                ' compare.
                fsFindPurchasePeriod = " AND PurchaseDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindPurchasePeriod = Nothing
            End If
            _FindFromPurchaseDate = Nothing
            _FindTillPurchaseDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Writes a BETWEEN range. If the end is unset, it becomes a fixed far-future date. If the end
    ''' is set but earlier than the new start, it is moved up to equal the start. For example,
    ''' setting a start after an existing end collapses the range to that one day.
    ''' </summary>
    Public WriteOnly Property FindFromPurchaseDate() As Date
        Set(ByVal FromPurchaseDate As Date)
            _FindFromPurchaseDate = FromPurchaseDate
            If FromPurchaseDate <> System.DateTime.MinValue Then
                If _FindTillPurchaseDate < _FindFromPurchaseDate Then
                    If _FindTillPurchaseDate = System.DateTime.MinValue Then
                        _FindTillPurchaseDate = #12/31/2078#
                    Else
                        _FindTillPurchaseDate = _FindFromPurchaseDate
                    End If
                End If
                fsFindPurchasePeriod = " AND PurchaseDate BETWEEN '" & _FindFromPurchaseDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillPurchaseDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindPurchasePeriod = Nothing
            End If
            ' A range replaces any single-date search.
            _FindByPurchaseDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Mirror of FindFromPurchaseDate. An unset start becomes a fixed early date, and a start later
    ''' than the new end is moved down to equal it. Passing MinValue removes the date condition.
    ''' </summary>
    Public WriteOnly Property FindTillPurchaseDate() As Date
        Set(ByVal TillPurchaseDate As Date)
            _FindTillPurchaseDate = TillPurchaseDate
            If TillPurchaseDate <> System.DateTime.MinValue Then
                ' The MinValue test is needed here because an unset start is never greater than
                ' the end, unlike the From setter, where an unset end is always the smaller value.
                If _FindFromPurchaseDate > _FindTillPurchaseDate Or _FindFromPurchaseDate = System.DateTime.MinValue Then
                    If _FindFromPurchaseDate = System.DateTime.MinValue Then
                        _FindFromPurchaseDate = #1/1/1920#
                    Else
                        _FindFromPurchaseDate = _FindTillPurchaseDate
                    End If
                End If
                fsFindPurchasePeriod = " AND PurchaseDate BETWEEN '" & _FindFromPurchaseDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillPurchaseDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindPurchasePeriod = Nothing
            End If
            _FindByPurchaseDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' These fields track the ETA search the same way the purchase-date fields do. The cleared
    ''' state is an empty string instead of Nothing, and both add nothing to the query.
    ''' </summary>
    Dim _FindByETA, _FindFromETA, _FindTillETA As Date
    Dim fsFindETAPeriod As String
    ''' <summary>
    ''' A single ETA replaces any range, and MinValue removes the ETA condition.
    ''' </summary>
    Public WriteOnly Property FindByETA() As Date
        Set(ByVal Value As Date)
            _FindByETA = Value
            If Value <> System.DateTime.MinValue Then
                fsFindETAPeriod = " AND PurchaseETA = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindETAPeriod = ""
            End If
            _FindFromETA = Nothing
            _FindTillETA = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Same rules as FindFromPurchaseDate, applied to PurchaseETA: an unset end becomes a fixed
    ''' far-future date, and an end earlier than the start is set equal to it.
    ''' </summary>
    Public WriteOnly Property FindFromETA() As Date
        Set(ByVal FromPost As Date)
            _FindFromETA = FromPost
            If FromPost <> System.DateTime.MinValue Then
                If _FindTillETA < _FindFromETA Then
                    If _FindTillETA = System.DateTime.MinValue Then
                        _FindTillETA = #12/31/2078#
                    Else
                        _FindTillETA = _FindFromETA
                    End If
                End If
                fsFindETAPeriod = " AND PurchaseETA BETWEEN '" & _FindFromETA.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillETA.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindETAPeriod = ""
            End If
            _FindByETA = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Same rules as FindTillPurchaseDate, applied to PurchaseETA: an unset start becomes a fixed
    ''' early date, and a later start is pulled down to the end.
    ''' </summary>
    Public WriteOnly Property FindTillETA() As Date
        Set(ByVal TillPost As Date)
            _FindTillETA = TillPost
            If TillPost <> System.DateTime.MinValue Then
                If _FindFromETA > _FindTillETA Or _FindFromETA = System.DateTime.MinValue Then
                    If _FindFromETA = System.DateTime.MinValue Then
                        _FindFromETA = #1/1/1920#
                    Else
                        _FindFromETA = _FindTillETA
                    End If
                End If
                fsFindETAPeriod = " AND PurchaseETA BETWEEN '" & _FindFromETA.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillETA.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindETAPeriod = ""
            End If
            _FindByETA = Nothing
        End Set
    End Property

    ''' <summary>
    ''' These parts make up the DataView RowFilter, which is evaluated locally on the loaded rows.
    ''' Unlike the Find settings, they need no reload.
    ''' </summary>
    Dim vsFilterPurchaseInstID, vsFilterCategoryID, vsFilterMaterialNameNo, vsFilterPurchaseNo As String
    ''' <summary>
    ''' A positive ID selects that one instruction, and 0 or any negative shows every positive ID.
    ''' Each ViewBy setter reapplies the filter at once.
    ''' </summary>
    Public WriteOnly Property ViewByPurchaseInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterPurchaseInstID = "PurchaseInstID = " & Value.ToString
            Else
                vsFilterPurchaseInstID = "PurchaseInstID > 0 "
            End If
            sbrViewPurchaseOrder()
        End Set
    End Property
    ''' <summary>
    ''' A positive value filters on CategoryID, and anything else removes the condition.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = " AND CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = ""
            End If
            sbrViewPurchaseOrder()
        End Set
    End Property
    Public WriteOnly Property ViewByMaterialNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Quotes are doubled, and [, ], * and % are wrapped in brackets so that LIKE
                ' treats them as plain characters. For example, 50% becomes '%50[%]%', which
                ' matches names containing the text "50%".
                vsFilterMaterialNameNo = " AND MaterialNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterMaterialNameNo = ""
            End If
            sbrViewPurchaseOrder()
        End Set
    End Property
    Public WriteOnly Property ViewByPurchaseNo() As String
        Set(ByVal Value As String)
            ' An empty value removes the condition, and any other value is compared for exact
            ' equality.
            If Value <> "" Then
                vsFilterPurchaseNo = " AND PurchaseNo = '" & Value.ToString & "'"
            Else
                vsFilterPurchaseNo = ""
            End If
            sbrViewPurchaseOrder()
        End Set
    End Property

    Dim osSortPurchaseOrder As String
    Dim _SortBy As eSortOrder
    ''' <summary>
    ''' The new order only reaches the grid on the next LoadPurchaseOrder, since it changes the
    ''' ORDER BY text of the server query.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ETA
                    osSortPurchaseOrder = " PurchaseETA "
                Case eSortOrder.ETA_Desc
                    osSortPurchaseOrder = " PurchaseETA DESC "
                Case eSortOrder.PurchaseID
                    osSortPurchaseOrder = " PurchaseID "
                Case eSortOrder.PurchaseID_Desc
                    osSortPurchaseOrder = " PurchaseID DESC "
                Case eSortOrder.MaterialID
                    osSortPurchaseOrder = " MaterialID "
                Case eSortOrder.MaterialID_Desc
                    osSortPurchaseOrder = " MaterialID DESC "
                Case eSortOrder.MaterialNameNo
                    osSortPurchaseOrder = " MaterialNameNo "
                Case eSortOrder.MaterialNameNo_Desc
                    osSortPurchaseOrder = " MaterialNameNo DESC "
            End Select
        End Set
    End Property
    Dim GridStyle, csColumn As String
    Dim _ShowColumn As eGridStyle
    ''' <summary>
    ''' Replaces the grid's table style with a new one on every set. All columns are created at
    ''' width zero, which hides them, and the chosen layout then gives widths to the columns it
    ''' shows.
    ''' </summary>
    Public Property ShowColumn As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            Me.TableStyles.Clear()
            Dim tsPurchaseOrder As New DataGridTableStyle
            With tsPurchaseOrder
                ' Must equal the table name used in Fill, so the style binds to the loaded table.
                .MappingName = "dtPurchaseOrder_Cost"
                .AlternatingBackColor = Color.WhiteSmoke
            End With
            Dim tbcPurchaseID, tbcPurchaseInstID, tbcSupplierID, tbcCategoryID, tbcMaterialID, tbcQuoteID, tbcCostID As New DataGridTextBoxColumn
            Dim tbcEmployeeID, tbcPurchaseNo, tbcQuoteNo, tbcPurchaseDate As New DataGridTextBoxColumn
            Dim tbcCompanyNameBranch, tbcMaterialNameNo, tbcPurchaseQuantity, tbcUnitID, tbcSymbol As New DataGridTextBoxColumn
            Dim tbcCurrencyID, tbcPurchaseCost, tbcPurchaseFee, tbcPurchaseCharge, tbcPurchaseDiscount As New DataGridTextBoxColumn
            Dim tbcPurchaseSurcharge, tbcQuoteTax, tbcQuoteGST, tbcPurchaseExtended, tbcPurchaseDiscountSum, tbcPurchaseETA As New DataGridTextBoxColumn
            ' Column widths are computed from Me.Width at the moment this property is set, so it
            ' should be set after the grid has its final size.
            Dim tbcPurchaseBalance, tbcClearQuantity, tbcMaterialStock, tbcMaterialTolerance, tbcMaterialMOQ As New DataGridTextBoxColumn
            Dim tbcPurchaseNote As New DataGridTextBoxColumn
            Dim tbcPurchaseClear As New DataGridBoolColumn
            Dim tbcIntangibleItem As New DataGridBoolColumn
            With tbcPurchaseID
                .MappingName = "PurchaseID"
                .HeaderText = "PurID"
                .Width = 0
            End With
            With tbcPurchaseInstID
                .MappingName = "PurchaseInstID"
                .HeaderText = "PurIID"
                .Width = 0
            End With
            With tbcSupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0
            End With
            With tbcCategoryID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With
            With tbcMaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                .Width = 0
            End With
            With tbcQuoteID
                .MappingName = "QuoteID"
                .HeaderText = "QuoID"
                .Width = 0
            End With
            With tbcCostID
                .MappingName = "CostID"
                .HeaderText = "CosID"
                .Width = 0
            End With
            With tbcEmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            With tbcPurchaseNo
                .MappingName = "PurchaseNo"
                .HeaderText = "PO No"
                .Width = 0
            End With
            With tbcQuoteNo
                .MappingName = "QuoteNo"
                .HeaderText = "Quote No"
                .Width = 0
            End With
            With tbcPurchaseDate
                .MappingName = "PurchaseDate"
                .HeaderText = "PO Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            With tbcCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With
            With tbcMaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With
            With tbcPurchaseQuantity
                .MappingName = "PurchaseQuantity"
                .HeaderText = "Pur Qty"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            With tbcUnitID
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With
            With tbcSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            With tbcCurrencyID
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With
            With tbcPurchaseCost
                .MappingName = "PurchaseCost"
                .HeaderText = "Cost"
                .Format = mdiBusinessSuite2.FORMAT_UNIT_COST
                .Width = 0
            End With
            With tbcPurchaseFee
                .MappingName = "PurchaseFee"
                .HeaderText = "Fee"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            With tbcPurchaseCharge
                .MappingName = "PurchaseCharge"
                .HeaderText = "Chrg"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            With tbcPurchaseDiscount
                .MappingName = "PurchaseDiscount"
                .HeaderText = "Discount"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            With tbcPurchaseSurcharge
                .MappingName = "PurchaseSurcharge"
                .HeaderText = "Surcharge"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            With tbcQuoteTax
                .MappingName = "QuoteTax"
                .HeaderText = "Duty"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            With tbcQuoteGST
                .MappingName = "QuoteGST"
                .HeaderText = "VAT"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            With tbcPurchaseExtended
                .MappingName = "PurchaseExtended"
                .HeaderText = "Extended"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            With tbcPurchaseDiscountSum
                .MappingName = "PurchaseDiscountSum"
                .HeaderText = "Gross"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            With tbcPurchaseETA
                .MappingName = "PurchaseETA"
                .HeaderText = "ETA"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            With tbcMaterialMOQ
                .MappingName = "MaterialMOQ"
                .HeaderText = "MOQ"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            With tbcClearQuantity
                .MappingName = "ClearQuantity"
                .HeaderText = "Clr Qty"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            With tbcPurchaseBalance
                .MappingName = "PurchaseBalance"
                .HeaderText = "Pur Bal"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            With tbcMaterialStock
                .MappingName = "MaterialStock"
                .HeaderText = "Stock"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
                ' A DBNull stock value is shown as a dash instead of the grid's default null text.
                .NullText = "-"
            End With
            With tbcMaterialTolerance
                .MappingName = "MaterialTolerance"
                .HeaderText = "Tol"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            With tbcPurchaseNote
                .MappingName = "PurchaseNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            With tbcPurchaseClear
                .MappingName = "PurchaseClear"
                .HeaderText = "Pur Clr"
                .Width = 0
            End With
            With tbcIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With
            With tsPurchaseOrder.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.PurchaseOrder_Auto
                        ' The grid width, less the row header and the fixed 70 for ETA, is shared
                        ' as 45, 15, 10, 15 and 15 percent. For example, with a width of 627 there
                        ' are 500 pixels to share. That gives 225 for material, 75 for quantity,
                        ' 50 for unit, 75 for cost, 75 for extended and 70 for ETA, exactly
                        ' filling 570.
                        tbcMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 70) * 0.45
                        With tbcPurchaseQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcUnitID.Width = (Me.Width - iRowHeaderWidth - 70) * 0.1
                        With tbcPurchaseCost
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcPurchaseExtended
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcPurchaseETA.Width = 70

                    Case eGridStyle.PurchaseOrderQuery_Auto
                        ' The 250 reserved here covers PO No, PO Date and ETA at 70 each, plus
                        ' Clear at 40.
                        tbcPurchaseNo.Width = 70
                        tbcPurchaseDate.Width = 70
                        ' The shares are 35, 15, 15, 15, 10 and 10 percent of what is left. With a
                        ' width of 707 there are 400 pixels to share: material gets 140, quantity,
                        ' balance and stock get 60 each, and unit and note get 40 each.
                        tbcMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 250) * 0.35
                        With tbcPurchaseQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 250) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcPurchaseBalance
                            .Width = (Me.Width - iRowHeaderWidth - 250) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcMaterialStock
                            .Width = (Me.Width - iRowHeaderWidth - 250) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcUnitID.Width = (Me.Width - iRowHeaderWidth - 250) * 0.1
                        tbcPurchaseETA.Width = 70
                        tbcPurchaseNote.Width = (Me.Width - iRowHeaderWidth - 250) * 0.1
                        With tbcPurchaseClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With

                    Case eGridStyle.MaterialReceive_Auto
                        ' The 140 reserved here covers PO No and ETA at 70 each.
                        tbcPurchaseNo.Width = 70
                        tbcPurchaseETA.Width = 70
                        ' With a width of 557 there are 360 pixels to share: material gets 162,
                        ' balance and stock get 72 each, and unit gets 54.
                        tbcMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 140) * 0.45
                        With tbcPurchaseBalance
                            .Width = (Me.Width - iRowHeaderWidth - 140) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcMaterialStock
                            .Width = (Me.Width - iRowHeaderWidth - 140) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcUnitID.Width = (Me.Width - iRowHeaderWidth - 140) * 0.15

                End Select

                ' This order sets the column index that TransferToVariable reads with Item(row,
                ' n), from PurchaseID at 0 to IntangibleItem at 32. Inserting, removing or moving
                ' a column shifts every later index.
                .Add(tbcPurchaseID)
                .Add(tbcPurchaseInstID)
                .Add(tbcSupplierID)
                .Add(tbcMaterialID)
                .Add(tbcQuoteID)
                .Add(tbcCostID)
                .Add(tbcEmployeeID)
                .Add(tbcCompanyNameBranch)
                .Add(tbcPurchaseNo)
                .Add(tbcQuoteNo)
                .Add(tbcPurchaseDate)
                .Add(tbcMaterialNameNo)
                .Add(tbcPurchaseQuantity)
                .Add(tbcPurchaseBalance)
                .Add(tbcClearQuantity)
                .Add(tbcMaterialStock)
                .Add(tbcMaterialTolerance)
                .Add(tbcMaterialMOQ)
                .Add(tbcUnitID)
                .Add(tbcPurchaseETA)
                .Add(tbcSymbol)
                .Add(tbcCurrencyID)
                .Add(tbcPurchaseCost)
                .Add(tbcPurchaseFee)
                .Add(tbcPurchaseCharge)
                .Add(tbcQuoteTax)
                .Add(tbcQuoteGST)
                .Add(tbcPurchaseExtended)
                .Add(tbcPurchaseDiscountSum)
                .Add(tbcPurchaseSurcharge)
                .Add(tbcPurchaseNote)
                .Add(tbcPurchaseClear)
                .Add(tbcIntangibleItem)
            End With
            ' The new style replaces the one removed by TableStyles.Clear at the start of this
            ' setter, so repeated sets never stack styles.
            Me.TableStyles.Add(tsPurchaseOrder)
        End Set
    End Property
#End Region

End Class
