' Displays rows of the vProduct_Price_Store view in a read-only grid and copies the current row
' into public fields for the caller. The FindBy and SortBy properties only store SQL WHERE and
' ORDER BY fragments. LoadProductPrice uses them to query the shared DataSet and bind a fresh
' DataView. The ViewBy properties narrow that view in memory without a new query. ShowColumn
' builds the one table style, and its column order fixes the cell positions that
' TransferToVariable reads, so the two must change together. A caller sets filters and style,
' loads, and then calls TransferToVariable before reading the public fields.
Imports System.Data.SqlClient

''' <summary>
''' The class uses its own DataSource, TableStyles, CurrentRowIndex and Item members as a data grid.
''' Every query, view filter and column layout goes through the members below.
''' </summary>
Public Class ProductPriceGrid

#Region " Declare "
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Row count of the filled table after the last load. It counts all rows, before any ViewBy
    ''' filter narrows the view.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Current grid row as captured by the last TransferToVariable. It is -1 when the grid had no
    ''' current row.
    ''' </summary>
    Private iRowIndex As Integer

    ''' <summary>
    ''' Stays True except while LoadProductPrice is running the fill. That lets a reader of
    ''' NotLoadDataSet tell a load in progress from normal use.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    '-----------------------------------------------------------------------
    Private bDesign As Boolean
    ''' <summary>
    ''' Connection string, rebuilt on every fill from the shared server and login settings.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' View bound to the grid. It is replaced with a new DataView on each fill, so any RowFilter it
    ''' held is dropped at that point.
    ''' </summary>
    Private dvProductPrice As New DataView
    ''' <summary>
    ''' One DataSet instance lives for the life of the grid. It is cleared and refilled each load,
    ''' and the DataSet property returns it.
    ''' </summary>
    Private dsProductPrice As New DataSet
    ''' <summary>
    ''' Pixels subtracted from the grid width before column widths are shared out in ShowColumn.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Public output fields. sbrTransferToVariable resets each one to a default and then overwrites
    ''' it from the current row, so values are only current right after TransferToVariable.
    ''' </summary>
    Public piPriceID As Integer
    Public piProductID As Integer
    Public piCustomerID As Integer
    Public piOfferID As Integer
    Public piEmployeeID As Integer
    Public piCategoryID As Integer
    Public piCurrencyID As Integer
    Public piDeliveryIn As Integer
    Public piOrganizationID As Integer
    Public piPaymentID As Integer
    Public piShipID As Integer

    Public psCompanyNameBranch As String
    Public psProductNameNo As String
    Public psOfferNo As String
    Public psSymbol As String
    Public psCurrencyName As String
    Public psUnitSign As String

    Public ptPriceNote As String

    Public pdProductMOQ As Decimal
    Public pmPrice As Decimal
    Public pcProductCharge As Decimal
    Public pmProductFee As Decimal
    Public pcProductTolerance As Decimal
    Public pcOfferTax As Decimal
    Public pcOfferGST As Decimal
    Public pdProductStock As Decimal

    Public pyOfferDate As Date
    Public pyOfferWETill As Date

    Public pbDisconProduct As Boolean
    Public pbIntangibleItem As Boolean

    Private _FindOrLastPrice As Boolean = False
    ''' <summary>
    ''' Each fsFind string is either empty or a SQL condition starting with " AND ". They are
    ''' appended after fsFindProductID in a fixed order in sbrFillProductPriceGrid. A setter that
    ''' was never called leaves its field Nothing, which concatenates as an empty string and adds no
    ''' condition.
    ''' </summary>
    Private fsFindProductID As String
    Private fsFindFieldID As String
    Private fsFindCustomerID As String
    Private fsFindOfferID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindPaymentID As String
    Private fsFindShipID As String
    Private fsFindDisconProduct As String
    Private fsFindOfferExpired As String
    Private fsFindOfferAsAt As String
    Private fsFindOfferPeriod As String

    ''' <summary>
    ''' These three dates remember the last offer-date inputs, so the From and Till setters can
    ''' complete a range from the other end. The default Date (midnight of 1/1/0001) means "not
    ''' set".
    ''' </summary>
    Private _FindByOfferDate As Date
    Private _FindFromOfferDate As Date
    Private _FindTillOfferDate As Date

    ''' <summary>
    ''' Client-side RowFilter parts for the DataView. The category part is always non-empty and
    ''' leads the expression, and the name part is empty or starts with " AND ".
    ''' </summary>
    Private vsFilterCategoryID As String
    Private vsFilterProductNameNo As String

    ''' <summary>
    ''' ORDER BY text for the next query. Changing it has no effect until LoadProductPrice runs
    ''' again.
    ''' </summary>
    Private osSortProductPrice As String

    Private _SortBy As eSortOrder

    Private GridStyle As String
    ''' <summary>
    ''' Last layout chosen through ShowColumn. It also decides AllowSorting and the column widths.
    ''' </summary>
    Private _ShowColumn As eGridStyle

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Seeds the leading WHERE term, the sort and the view filter so that a load and a view change
    ''' both produce valid expressions before any property is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        ' fsFindProductID directly follows "WHERE", so it must never be empty. Every branch of
        ' FindByProductID keeps that true.
        Me.fsFindProductID = " ProductID >0 "
        Me.osSortProductPrice = " PriceID "
        ' "CategoryID >=0" matches every category and gives the RowFilter a leading term for the
        ' name filter's " AND " to attach to.
        Me.vsFilterCategoryID = "CategoryID >=0 "

    End Sub

    ''' <summary>
    ''' Runs the query built from the current FindBy and SortBy settings. The flag is lowered only
    ''' for the duration of the fill. Errors are caught inside the fill, so the flag is restored
    ''' even when the query fails.
    ''' </summary>
    Public Sub LoadProductPrice()
        _NotLoadDataSet = False
        Call sbrFillProductPriceGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the public fields, for example after the user moves to
    ''' another row.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Rows returned by the last query. It is 0 before the first load or when the query returned
    ''' nothing.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Row index captured by the last TransferToVariable, not the live current row.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' Gives callers the same DataSet the grid is bound through. Its table is
    ''' "dtProduct_Price_Store".
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsProductPrice
        End Get
    End Property

    ''' <summary>
    ''' False only while LoadProductPrice is filling.
    ''' </summary>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property
#End Region

#Region "Enum"
    ''' <summary>
    ''' Three-way flag for the FindBy filters. Yes and No add a condition, while None adds none or
    ''' leaves the previous one in place.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum
    ''' <summary>
    ''' Sort choices for SortBy. Each value maps to an ORDER BY column, with _DESC values sorting
    ''' descending.
    ''' </summary>
    Public Enum eSortOrder
        PriceID
        PriceID_DESC
        ProductID
        ProductID_DESC
        ProductNameNo
        ProductNameNo_Desc
        OfferDate
        OfferDate_DESC
    End Enum
    ''' <summary>
    ''' Column layouts for ShowColumn. Each one makes a different set of columns visible and sizes
    ''' them from the grid's width.
    ''' </summary>
    Public Enum eGridStyle
        Offer_Auto
        PriceQuery_Auto
        PriceHistory_Auto
        ProductPrice_Auto
    End Enum
    Public Enum eDesign
        No
        Yes
    End Enum
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

#End Region

#Region "Connect Data"
    ''' <summary>
    ''' Builds the SELECT from the stored fragments, fills the table and rebinds the grid through a
    ''' new DataView. Failures are shown in a message box instead of being thrown to the caller.
    ''' </summary>
    Private Sub sbrFillProductPriceGrid()
        Dim sSQLstring As String
        Dim oDataAdapter As SqlDataAdapter
        Dim oSQLconnect As SqlConnection

        '---------------------------------
        If mdiBusinessSuite2.USER_ID = "" Then
            ' An empty USER_ID selects Windows integrated login. Otherwise LOCAL_ADMIN selects the
            ' sa account with SA_PASSWORD, and every other case uses the stored user ID and
            ' password.
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        '---------------------------------
        oSQLconnect = New SqlConnection(sEagleControlString)
        '---------------------------------

        Try
            '-----------------------------
            sSQLstring = "SELECT * FROM vProduct_Price_Store WHERE " & _
                            fsFindProductID & fsFindFieldID & fsFindCustomerID & _
                            fsFindOfferID & _
                            fsFindORGANIZATION_ID & fsFindPaymentID & fsFindShipID & _
                            fsFindDisconProduct & fsFindOfferExpired & _
                            fsFindOfferAsAt & fsFindOfferPeriod & _
                            " ORDER BY " & osSortProductPrice

            ' The conditions are joined in a fixed order behind the required ProductID term. With
            ' the constructor defaults the SQL is "SELECT * FROM vProduct_Price_Store WHERE
            ' ProductID >0  ORDER BY  PriceID ". After FindByCustomerID = 12 it becomes "...
            ' ProductID >0  AND CustomerID = 12 ORDER BY ...".
            oDataAdapter = New SqlDataAdapter(sSQLstring, oSQLconnect)
            '-----------------------------

            Me.DataSource = Nothing
            ' The grid is unbound first so it holds no binding while rows are removed. Clear
            ' empties the rows but keeps the table, so Fill reloads into the same schema.
            dsProductPrice.Clear()

            ' Fill opens and closes the connection itself when it is closed. The table name must
            ' match the table style's MappingName "dtProduct_Price_Store", or the grid ignores the
            ' column layout.
            oDataAdapter.Fill(dsProductPrice, "dtProduct_Price_Store")

            ' Total rows fetched. This count is taken before any ViewBy RowFilter is applied.
            iRowCount = dsProductPrice.Tables("dtProduct_Price_Store").Rows.Count

            ' A new view starts with an empty RowFilter. The ViewBy filters therefore apply again
            ' only when one of those properties is set after the load.
            dvProductPrice = New DataView(dsProductPrice.Tables("dtProduct_Price_Store"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvProductPrice.AllowNew = False
            ' Rebinding shows the new rows. If anything above throws, this line is skipped and the
            ' grid stays unbound until the next successful load.
            Me.DataSource = dvProductPrice

        Catch oExcept As Exception

            ' The error text is shown to the user and the method returns normally, so callers see
            ' a failed load only as an empty or unbound grid.
            MsgBox(oExcept.Message)
        Finally
            ' Runs on success and on failure. Close on a connection that Fill already closed does
            ' nothing further.
            oSQLconnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets every output field to its default and then reads the current row by fixed cell
    ''' positions. The positions follow the order in which ShowColumn adds the column styles, so
    ''' reordering those adds changes which field gets which value.
    ''' </summary>
    Private Sub sbrTransferToVariable()

        ' CurrentRowIndex is -1 when the grid has no current row, for example after a load that
        ' returned nothing.
        iRowIndex = Me.CurrentRowIndex

        ' The defaults are what callers see when there is no usable row. Most IDs default to 0,
        ' but currency, payment, ship and organization default to -1.
        piPriceID = 0
        piProductID = 0
        piCustomerID = 0
        piCategoryID = 0
        piCurrencyID = -1
        piOfferID = 0
        piPaymentID = -1
        piShipID = -1
        piEmployeeID = 0
        piOrganizationID = -1
        psCompanyNameBranch = ""
        psOfferNo = ""
        pyOfferDate = Today
        ' Far-future ceiling date, the same one FindFromOfferDate uses when no end date is set.
        pyOfferWETill = #12/31/2078#

        psProductNameNo = ""
        psSymbol = ""
        psCurrencyName = ""

        pmPrice = 0
        pmProductFee = 0
        pcProductCharge = 0
        pcOfferTax = 0
        pcOfferGST = 0
        pdProductMOQ = 1 'Default
        pcProductTolerance = 0
        pdProductStock = 0
        psUnitSign = ""

        piDeliveryIn = 0
        ptPriceNote = ""

        pbDisconProduct = False
        pbIntangibleItem = False


        ' With no current row, the defaults above remain and only iRowIndex changes.
        If iRowIndex >= 0 Then

            ' A row whose PriceID cell is DBNull is skipped entirely and keeps all the defaults.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                ' Every layout reads the same positions, because the table style always contains
                ' the same 31 columns in the same order. Only their widths differ between layouts.
                Select Case _ShowColumn
                    Case Else
                        ' Position 0 is PriceID and position 30 is IntangibleItem. Hidden
                        ' zero-width columns still count, which is why every column is added in
                        ' ShowColumn even when it is not shown.
                        piPriceID = CType(Me.Item(iRowIndex, 0), Integer)
                        piProductID = CType(Me.Item(iRowIndex, 1), Integer)
                        piCustomerID = CType(Me.Item(iRowIndex, 2), Integer)
                        piCategoryID = CType(Me.Item(iRowIndex, 3), Integer)
                        piCurrencyID = CType(Me.Item(iRowIndex, 4), Integer)
                        piOfferID = CType(Me.Item(iRowIndex, 5), Integer)
                        piPaymentID = CType(Me.Item(iRowIndex, 6), Integer)
                        piShipID = CType(Me.Item(iRowIndex, 7), Integer)
                        piEmployeeID = CType(Me.Item(iRowIndex, 8), Integer)
                        piOrganizationID = CType(Me.Item(iRowIndex, 9), Integer)
                        psCompanyNameBranch = CType(Me.Item(iRowIndex, 10), String)
                        psOfferNo = CType(Me.Item(iRowIndex, 11), String)
                        pyOfferDate = CType(Me.Item(iRowIndex, 12), Date)
                        pyOfferWETill = CType(Me.Item(iRowIndex, 13), Date)

                        psProductNameNo = CType(Me.Item(iRowIndex, 14), String)
                        psSymbol = CType(Me.Item(iRowIndex, 15), String)
                        psCurrencyName = CType(Me.Item(iRowIndex, 16), String)

                        pmPrice = CType(Me.Item(iRowIndex, 17), Decimal)
                        pmProductFee = CType(Me.Item(iRowIndex, 18), Decimal)
                        pcProductCharge = CType(Me.Item(iRowIndex, 19), Decimal)
                        pcOfferTax = CType(Me.Item(iRowIndex, 20), Decimal)
                        pcOfferGST = CType(Me.Item(iRowIndex, 21), Decimal)
                        pdProductMOQ = CType(Me.Item(iRowIndex, 22), Decimal)
                        pcProductTolerance = CType(Me.Item(iRowIndex, 23), Decimal)

                        ' ProductStock is the only cell checked here for DBNull. A null stock
                        ' becomes 0, matching the "-" NullText the grid shows for it.
                        If IsDBNull(Me.Item(iRowIndex, 24)) Then
                            pdProductStock = 0
                        Else
                            pdProductStock = CType(Me.Item(iRowIndex, 24), Decimal)
                        End If

                        psUnitSign = CType(Me.Item(iRowIndex, 25), String)

                        piDeliveryIn = CType(Me.Item(iRowIndex, 26), Integer)
                        ptPriceNote = CType(Me.Item(iRowIndex, 27), String)

                        ' Position 28 is ItemBarCode, which is not copied to any field, so the
                        ' read moves straight to 29 and 30.
                        pbDisconProduct = CType(Me.Item(iRowIndex, 29), Boolean) 'blnDisconProduct
                        pbIntangibleItem = CType(Me.Item(iRowIndex, 30), Boolean) 'blnIntangibleItem

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the category and name filters to the bound view in memory, with no new query.
    ''' </summary>
    Private Sub sbrViewProductPrice()
        ' Skips the work when the filter text is unchanged and the grid is already bound to this
        ' view, so repeated setter calls do not rebind the grid.
        If dvProductPrice.RowFilter = vsFilterCategoryID & vsFilterProductNameNo AndAlso Me.DataSource Is dvProductPrice Then Exit Sub
        ' The grid is detached while RowFilter changes and attached again afterwards. This follows
        ' the same unbind-then-rebind order as the fill.
        Me.DataSource = Nothing
        ' Example: category 4 with name "bolt" gives "CategoryID = 4 AND ProductNameNo LIKE
        ' '%bolt%' ".
        dvProductPrice.RowFilter = vsFilterCategoryID & vsFilterProductNameNo
        Me.DataSource = dvProductPrice
    End Sub
#End Region

#Region "Filter"

    Public WriteOnly Property FindOrLastPrice() As Boolean
        Set(ByVal Value As Boolean)
            _FindOrLastPrice = Value
        End Set
    End Property


    ''' <summary>
    ''' Sets the leading WHERE term. The special values are 0 for all real products (ID &gt; 0), -2
    ''' for ID = 0 only, and -3 for ID &gt;= 0. Any other value becomes an exact match, so 57 gives
    ''' " ProductID = 57".
    ''' </summary>
    Public WriteOnly Property FindByProductID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindProductID = " ProductID > 0 "
                Case -2
                    fsFindProductID = " ProductID = 0 "
                Case -3
                    fsFindProductID = " ProductID >= 0 "
                Case Else
                    fsFindProductID = " ProductID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition, -2 keeps FieldID = 0 rows, and -3 keeps FieldID &gt; 0. Any other
    ''' value is an exact match, including other negatives such as -5, which gives " AND FieldID =
    ''' -5".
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

    ''' <summary>
    ''' Same scheme as FindByFieldID: 0 means no customer condition, -2 means CustomerID = 0, -3
    ''' means CustomerID &gt; 0, and any other value is an exact match.
    ''' </summary>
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

    ''' <summary>
    ''' Same scheme again for OfferID. Example: 0 clears the condition and 88 gives " AND OfferID =
    ''' 88".
    ''' </summary>
    Public WriteOnly Property FindByOfferID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindOfferID = ""
                Case -2
                    fsFindOfferID = " AND OfferID =0"
                Case -3
                    fsFindOfferID = " AND OfferID >0"
                Case Else
                    fsFindOfferID = " AND OfferID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This scheme differs from the customer and offer filters. Any value of 0 or more, including
    ''' 0, is an exact match, and -2 is the value that removes the condition. So 0 gives " AND
    ''' OrganizationID = 0", -2 gives no condition, and -3 gives OrganizationID &gt; 0.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                ' Case Is >= 0 is tested first, so the Case Else branch is reached only by
                ' negatives other than -2 and -3. Both branches build the same equality text.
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
    ''' Same scheme as the organization filter: 0 or more is an exact match, -2 removes the
    ''' condition, and -3 means PaymentID &gt; 0.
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

    ''' <summary>
    ''' Same scheme as the organization filter: 0 or more is an exact match, -2 removes the
    ''' condition, and -3 means ShipID &gt; 0.
    ''' </summary>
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
    ''' No and Yes compare the DisconProduct column with 0 and 1. None, or any other value, removes
    ''' the condition.
    ''' </summary>
    Public WriteOnly Property FindByDisconProduct() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindDisconProduct = " AND DisconProduct = 0 "
                Case eBoolean.Yes
                    fsFindDisconProduct = " AND DisconProduct = 1 "
                Case Else
                    fsFindDisconProduct = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Compares OfferWETill with today's date taken at the moment the property is set, not at load
    ''' time. A query rerun on a later day still uses the earlier date until this property is set
    ''' again.
    ''' </summary>
    Public WriteOnly Property FindByOfferExpired() As eBoolean
        Set(ByVal Value As eBoolean)
            ' Yes keeps offers whose end date is before today, and No keeps offers ending today or
            ' later. None matches no case, so whatever condition was set before stays in place.
            Select Case Value
                Case eBoolean.Yes
                    fsFindOfferExpired = " AND OfferWETill <'" & Today.ToString("yyy-MM-dd") & "' "
                Case eBoolean.No
                    fsFindOfferExpired = " AND OfferWETill >='" & Today.ToString("yyy-MM-dd") & "' "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Keeps offers in force on the given day: those starting on or before it and ending on or
    ''' after it, with both ends inclusive. Only the date part is used.
    ''' </summary>
    Public WriteOnly Property FindByOfferAsAt() As Date
        Set(ByVal Value As Date)
            ' The default Date value (midnight of 1/1/0001) means "not set" and clears the
            ' condition.
            If Value <> #12:00:00 AM# Then
                fsFindOfferAsAt = " AND (OfferDate <= '" & Value.Date.ToString("yyy-MM-dd") & _
                            "' AND OfferWETill >= '" & Value.Date.ToString("yyy-MM-dd") & "') "
            Else
                fsFindOfferAsAt = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets an exact offer-date match. The single-day filter, the From filter and the Till filter
    ''' all write fsFindOfferPeriod, so whichever was set last decides the period condition.
    ''' </summary>
    Public WriteOnly Property FindByOfferDate() As Date
        Set(ByVal Value As Date)
            _FindByOfferDate = Value

            If _FindByOfferDate <> #12:00:00 AM# Then
                fsFindOfferPeriod = " AND OfferDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindOfferPeriod = ""
            End If

            ' Forgets any earlier range, so a later From or Till starts fresh and does not reuse
            ' stale bounds.
            _FindFromOfferDate = #12:00:00 AM#
            _FindTillOfferDate = #12:00:00 AM#

        End Set
    End Property

    ''' <summary>
    ''' Sets the range start and keeps the range valid. If Till is unset, the end becomes the
    ''' far-future ceiling. If Till is an earlier day, Till is moved up to From, giving a one-day
    ''' range. A later Till is kept as it is.
    ''' </summary>
    Public WriteOnly Property FindFromOfferDate() As Date
        Set(ByVal Value As Date)
            _FindFromOfferDate = Value

            If _FindFromOfferDate <> #12:00:00 AM# Then

                ' An unset Till is the smallest possible Date, so it is always below From here.
                ' That is why the inner If has to tell "unset" apart from "set but earlier".
                If _FindTillOfferDate < _FindFromOfferDate Then
                    If _FindTillOfferDate = #12:00:00 AM# Then
                        _FindTillOfferDate = #12/31/2078#
                    Else
                        _FindTillOfferDate = _FindFromOfferDate
                    End If
                End If

                fsFindOfferPeriod = " AND OfferDate BETWEEN '" & _FindFromOfferDate.Date.ToString("yyy-MM-dd") & _
                                        "' AND '" & _FindTillOfferDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindOfferPeriod = ""
            End If

            ' Clears the single-day value, since the period condition now holds a range.
            _FindByOfferDate = #12:00:00 AM#

        End Set
    End Property

    ''' <summary>
    ''' Sets the range end, mirroring FindFromOfferDate. An unset From becomes a fixed early floor
    ''' date, and a From later than Till is pulled down to Till. Setting From and then Till
    ''' therefore gives a BETWEEN range over both inputs.
    ''' </summary>
    Public WriteOnly Property FindTillOfferDate() As Date
        Set(ByVal Value As Date)
            _FindTillOfferDate = Value

            If _FindTillOfferDate <> #12:00:00 AM# Then

                ' Example: if Till is set first with no From, the range runs from the floor date
                ' to Till. If From is then set after Till, FindFromOfferDate moves Till up to
                ' match From.
                If _FindFromOfferDate = #12:00:00 AM# Then
                    _FindFromOfferDate = #1/1/1920#
                ElseIf _FindFromOfferDate > _FindTillOfferDate Then
                    _FindFromOfferDate = _FindTillOfferDate
                End If

                fsFindOfferPeriod = " AND OfferDate BETWEEN '" & _FindFromOfferDate.Date.ToString("yyy-MM-dd") & _
                                         "' AND '" & _FindTillOfferDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindOfferPeriod = ""
            End If

            ' As in the From setter, the single-day value is cleared because a range is now in
            ' effect.
            _FindByOfferDate = #12:00:00 AM#

        End Set
    End Property

    ''' <summary>
    ''' Narrows the bound view to one category without querying again. A value of 0 or less shows
    ''' every category through the always-true "CategoryID &gt;=0".
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If

            ' The view is refreshed immediately. If no load has happened yet, the filter is
            ' applied to an empty view.
            Call sbrViewProductPrice()

        End Set

    End Property

    ''' <summary>
    ''' Narrows the view to product names containing the text anywhere. An empty string removes this
    ''' condition.
    ''' </summary>
    Public WriteOnly Property ViewByProductNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Wildcard and bracket characters are wrapped in brackets so LIKE matches them
                ' literally, and single quotes are doubled for the filter expression. Example:
                ' 50%'s becomes "50[%]''s", giving " AND ProductNameNo LIKE '%50[%]''s%' ".
                vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterProductNameNo = ""
            End If

            Call sbrViewProductPrice()

        End Set

    End Property

#End Region

#Region "Sort"
    ''' <summary>
    ''' Stores the choice and sets the ORDER BY text used by the next LoadProductPrice. The rows
    ''' already shown are not re-sorted.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            ' PriceID and PriceID_DESC have no branch here, so they leave the current ORDER BY
            ' text unchanged. Initially that text is the constructor's " PriceID ".
            Select Case Value
                Case eSortOrder.ProductID
                    osSortProductPrice = " ProductID "
                Case eSortOrder.ProductID_DESC
                    osSortProductPrice = " ProductID DESC "
                Case eSortOrder.ProductNameNo
                    osSortProductPrice = " ProductNameNo "
                Case eSortOrder.ProductNameNo_Desc
                    osSortProductPrice = " ProductNameNo DESC "
                Case eSortOrder.OfferDate
                    osSortProductPrice = "  OfferDate "
                Case eSortOrder.OfferDate_DESC
                    osSortProductPrice = "  OfferDate DESC "
            End Select

        End Set

    End Property

#End Region

#Region "Style"
    ''' <summary>
    ''' Rebuilds the grid's single table style for the chosen layout. Widths are computed once, from
    ''' the grid's width at the moment this is set, so setting it again after a resize recalculates
    ''' them.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get

        Set(ByVal Value As eGridStyle)
            ' Stored first, because the code below reads _ShowColumn rather than Value.
            _ShowColumn = Value

            Dim tsProductPrice As New DataGridTableStyle

            Dim tbcolumnPriceID As DataGridTextBoxColumn
            Dim tbcolumnOfferID As DataGridTextBoxColumn
            Dim tbcolumnProductID As DataGridTextBoxColumn
            Dim tbcolumnCustomerID As DataGridTextBoxColumn
            Dim tbcolumnCurrencyID As DataGridTextBoxColumn
            Dim tbcolumnCategoryID As DataGridTextBoxColumn
            Dim tbcolumnEmployeeID As DataGridTextBoxColumn
            Dim tbcolumnOrganizationID As DataGridTextBoxColumn
            Dim tbcolumnPaymentID As DataGridTextBoxColumn
            Dim tbcolumnShipID As DataGridTextBoxColumn

            Dim tbcolumnSymbol As DataGridTextBoxColumn
            Dim tbcolumnPrice As DataGridTextBoxColumn
            Dim tbcolumnProductCharge As DataGridTextBoxColumn
            Dim tbcolumnProductFee As DataGridTextBoxColumn
            Dim tbcolumnProductMOQ As DataGridTextBoxColumn
            Dim tbcolumnProductTolerance As DataGridTextBoxColumn

            Dim tbcolumnCurrency As DataGridTextBoxColumn
            Dim tbcolumnOfferNo As DataGridTextBoxColumn
            Dim tbcolumnOfferDate As DataGridTextBoxColumn
            Dim tbcolumnOfferWETill As DataGridTextBoxColumn
            Dim tbcolumnCustomerCode As DataGridTextBoxColumn
            Dim tbcolumnCompanyNameBranch As DataGridTextBoxColumn
            Dim tbcolumnProductNameNo As DataGridTextBoxColumn
            Dim tbcolumnItemBarCode As DataGridTextBoxColumn
            Dim tbcolumnProductStock As DataGridTextBoxColumn
            Dim tbcolumnProduceTime As DataGridTextBoxColumn
            Dim tbcolumnDeliveryIn As DataGridTextBoxColumn
            Dim tbcolumnOfferTax As DataGridTextBoxColumn
            Dim tbcolumnOfferGST As DataGridTextBoxColumn
            Dim tbcolumnPriceNote As DataGridTextBoxColumn
            Dim tbcolumnDisconProduct As DataGridBoolColumn
            Dim tbcolumnIntangibleItem As DataGridBoolColumn

            Dim tbcolumnUnitSign As DataGridTextBoxColumn

            '==============================================
            Me.TableStyles.Clear()

            ' Earlier styles are cleared above, so exactly one style exists after this setter
            ' runs. Its MappingName has to equal the table name used by Fill for the grid to use
            ' it.
            With tsProductPrice
                .MappingName = "dtProduct_Price_Store"
                .AlternatingBackColor = Color.WhiteSmoke
                ' The history layout turns off header-click sorting. Every other layout keeps the
                ' grid's default sorting.
                If _ShowColumn = eGridStyle.PriceHistory_Auto Then
                    .AllowSorting = False
                End If
            End With
            '-----------------------
            tbcolumnPriceID = New DataGridTextBoxColumn
            With tbcolumnPriceID
                .MappingName = "PriceID"
                .HeaderText = "PriID"
                ' Every column starts at width 0, which hides it while keeping it in the style.
                ' The Select Case below widens only the columns that the chosen layout shows.
                .Width = 0
            End With
            '-----------------------
            tbcolumnOfferID = New DataGridTextBoxColumn
            With tbcolumnOfferID
                .MappingName = "OfferID"
                .HeaderText = "OffID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductID = New DataGridTextBoxColumn
            With tbcolumnProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnCustomerID = New DataGridTextBoxColumn
            With tbcolumnCustomerID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnCurrencyID = New DataGridTextBoxColumn
            With tbcolumnCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnCategoryID = New DataGridTextBoxColumn
            With tbcolumnCategoryID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnEmployeeID = New DataGridTextBoxColumn
            With tbcolumnEmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnOrganizationID = New DataGridTextBoxColumn
            With tbcolumnOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnPaymentID = New DataGridTextBoxColumn
            With tbcolumnPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnShipID = New DataGridTextBoxColumn
            With tbcolumnShipID
                .MappingName = "ShipID"
                .HeaderText = "ShpID"
                .Width = 0
            End With
            '-----------------------
            tbcolumnSymbol = New DataGridTextBoxColumn
            With tbcolumnSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            '-----------------------
            tbcolumnPrice = New DataGridTextBoxColumn
            With tbcolumnPrice
                .MappingName = "Price"
                .HeaderText = "Price"
                ' Display formats come from shared settings on mdiBusinessSuite2. They affect only
                ' how values are shown, not the values TransferToVariable reads.
                .Format = mdiBusinessSuite2.FORMAT_UNIT_PRICE
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductCharge = New DataGridTextBoxColumn
            With tbcolumnProductCharge
                .MappingName = "ProductCharge"
                .HeaderText = "Chrg"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductFee = New DataGridTextBoxColumn
            With tbcolumnProductFee
                .MappingName = "ProductFee"
                .HeaderText = "Fee"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductMOQ = New DataGridTextBoxColumn
            With tbcolumnProductMOQ
                .MappingName = "ProductMOQ"
                .HeaderText = "MOQ"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductTolerance = New DataGridTextBoxColumn
            With tbcolumnProductTolerance
                .MappingName = "ProductTolerance"
                .HeaderText = "Tol"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            '-----------------------
            tbcolumnCurrency = New DataGridTextBoxColumn
            With tbcolumnCurrency
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With
            '-----------------------
            tbcolumnOfferNo = New DataGridTextBoxColumn
            With tbcolumnOfferNo
                .MappingName = "OfferNo"
                .HeaderText = "Offer No"
                .Width = 0
            End With
            '-----------------------
            tbcolumnOfferDate = New DataGridTextBoxColumn
            With tbcolumnOfferDate
                .MappingName = "OfferDate"
                .HeaderText = "Offer Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            '-----------------------
            tbcolumnOfferWETill = New DataGridTextBoxColumn
            With tbcolumnOfferWETill
                .MappingName = "OfferWETill"
                .HeaderText = "Eff. Till"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            '-----------------------
            tbcolumnCustomerCode = New DataGridTextBoxColumn
            With tbcolumnCustomerCode
                .MappingName = "CustomerCode"
                .HeaderText = "Code"
                .Width = 0
            End With
            '-----------------------
            tbcolumnCompanyNameBranch = New DataGridTextBoxColumn
            With tbcolumnCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductNameNo = New DataGridTextBoxColumn
            With tbcolumnProductNameNo
                .MappingName = "ProductNameNo"
                .HeaderText = "Product"
                .Width = 0
            End With
            '-----------------------
            tbcolumnItemBarCode = New DataGridTextBoxColumn
            With tbcolumnItemBarCode
                .MappingName = "ItemBarCode"
                .HeaderText = "Bar Code"
                .Width = 0
            End With
            '-----------------------
            tbcolumnProductStock = New DataGridTextBoxColumn
            With tbcolumnProductStock
                .MappingName = "ProductStock"
                .HeaderText = "Stock"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
                ' A null stock shows as "-". TransferToVariable turns the same null into 0.
                .NullText = "-"
            End With
            '-----------------------
            tbcolumnProduceTime = New DataGridTextBoxColumn
            With tbcolumnProduceTime
                .MappingName = "ProduceTime"
                .HeaderText = "P.Time"
                .Width = 0
            End With
            '-----------------------
            tbcolumnDeliveryIn = New DataGridTextBoxColumn
            With tbcolumnDeliveryIn
                .MappingName = "DeliveryIn"
                .HeaderText = "Del.In"
                .Width = 0
            End With
            '-----------------------
            tbcolumnUnitSign = New DataGridTextBoxColumn
            With tbcolumnUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With
            '-----------------------
            tbcolumnOfferTax = New DataGridTextBoxColumn
            With tbcolumnOfferTax
                .MappingName = "OfferTax"
                .HeaderText = "Tax"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            '-----------------------
            tbcolumnOfferGST = New DataGridTextBoxColumn
            With tbcolumnOfferGST
                .MappingName = "OfferGST"
                .HeaderText = "GST"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            '-----------------------
            tbcolumnPriceNote = New DataGridTextBoxColumn
            With tbcolumnPriceNote
                .MappingName = "PriceNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            '-----------------------
            tbcolumnDisconProduct = New DataGridBoolColumn
            ' The two flag columns use check-box columns instead of text columns. Both are hidden
            ' in every layout except Offer_Auto, which shows IntangibleItem at 40 pixels.
            With tbcolumnDisconProduct
                .MappingName = "DisconProduct"
                .HeaderText = "Discon"
                .Width = 0
            End With
            '-----------------------
            tbcolumnIntangibleItem = New DataGridBoolColumn
            With tbcolumnIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With
            '-----------------------

            With tsProductPrice.GridColumnStyles
                ' Each layout shares the width left after the row header (and a fixed margin)
                ' among its visible columns by fraction. Columns not named in the chosen branch
                ' stay at width 0.
                Select Case _ShowColumn
                    Case eGridStyle.Offer_Auto
                        With tbcolumnProductNameNo
                            ' Example for a 600-pixel grid: (600 - 57 - 40) × 0.55 = 276.65, which
                            ' CInt rounds to 277. The four numeric columns get about 75, 50, 50
                            ' and 50, and the flag column gets a fixed 40.
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.55)
                        End With

                        With tbcolumnPrice
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductFee
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductCharge
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductMOQ
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnIntangibleItem
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.PriceQuery_Auto
                        With tbcolumnOfferNo
                            ' Here 105 pixels are held back for the fixed-width OfferDate (65) and
                            ' Symbol (40) columns. For a 600-pixel grid the space to share is 438,
                            ' so the product name gets CInt(142.35) = 142 and the offer number
                            ' gets CInt(54.75) = 55.
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.125)
                        End With

                        With tbcolumnOfferDate
                            .Width = 65
                        End With

                        With tbcolumnProductNameNo
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.325)
                        End With

                        With tbcolumnSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnPrice
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.125)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductFee
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.075)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductCharge
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.075)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductMOQ
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.075)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductTolerance
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.075)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnUnitSign
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.075)
                        End With

                        With tbcolumnDeliveryIn
                            .Width = CInt((Me.Width - iRowHeaderWidth - 105) * 0.05)
                            .Alignment = HorizontalAlignment.Right
                        End With

                    Case eGridStyle.PriceHistory_Auto

                        With tbcolumnOfferNo
                            ' The history layout holds no margin back. Its fractions add up to
                            ' 0.95 of the width left after the row header, leaving the rest as
                            ' spare.
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.3)
                        End With

                        With tbcolumnOfferDate
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.15)
                        End With
                        With tbcolumnPrice
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductFee
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductCharge
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductMOQ
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcolumnProductTolerance
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                    Case eGridStyle.ProductPrice_Auto
                        ' Product name, offer number, price and stock fractions add up to the
                        ' whole width after the row header.
                        With tbcolumnOfferNo
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.2)
                        End With
                        With tbcolumnProductNameNo
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.5)
                        End With
                        With tbcolumnPrice
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcolumnProductStock
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With

                End Select

                ' This add order defines the cell positions read in sbrTransferToVariable, with
                ' PriceID at 0 and IntangibleItem at 30. Inserting, removing or moving a column
                ' here shifts every later position that method reads.
                .Add(tbcolumnPriceID)
                .Add(tbcolumnProductID)
                .Add(tbcolumnCustomerID)
                .Add(tbcolumnCategoryID)
                .Add(tbcolumnCurrencyID)
                .Add(tbcolumnOfferID)
                .Add(tbcolumnPaymentID)
                .Add(tbcolumnShipID)
                .Add(tbcolumnEmployeeID)
                .Add(tbcolumnOrganizationID)
                .Add(tbcolumnCompanyNameBranch)
                .Add(tbcolumnOfferNo)
                .Add(tbcolumnOfferDate)
                .Add(tbcolumnOfferWETill)
                .Add(tbcolumnProductNameNo)
                .Add(tbcolumnSymbol)
                .Add(tbcolumnCurrency)
                .Add(tbcolumnPrice)
                .Add(tbcolumnProductFee)
                .Add(tbcolumnProductCharge)
                .Add(tbcolumnOfferTax)
                .Add(tbcolumnOfferGST)
                .Add(tbcolumnProductMOQ)
                .Add(tbcolumnProductTolerance)
                .Add(tbcolumnProductStock)
                .Add(tbcolumnUnitSign)
                .Add(tbcolumnDeliveryIn)
                .Add(tbcolumnPriceNote)
                .Add(tbcolumnItemBarCode)
                .Add(tbcolumnDisconProduct)
                .Add(tbcolumnIntangibleItem)
            End With

            ' The style takes effect when the bound list's name matches its MappingName. That
            ' happens after LoadProductPrice binds the view, whether this setter runs before or
            ' after the load.
            Me.TableStyles.Add(tsProductPrice)

        End Set

    End Property

#End Region


End Class
