' Wraps a Windows Forms DataGrid that lists sale rows from the vProductSale view in SQL Server.
' Callers first set the FindBy and SortBy properties, which each store a SQL fragment. They then
' call LoadProductSale, which joins those fragments into one SELECT, fills a DataSet table and
' binds a DataView of it to the grid. The ViewBy properties narrow the loaded view in memory
' without a new query, and ShowColumn builds the column layout whose order fixes the cell indexes
' that TransferToVariable copies into public fields for the calling form. Connection settings and
' display formats come from shared members of mdiBusinessSuite2.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class ProductSaleGrid

#Region "New Option"
    ''' <summary>
    ''' Seeds the first WHERE term and the ORDER BY, so a LoadProductSale call with no FindBy or
    ''' SortBy set still yields a valid query; the other find and filter strings start as Nothing,
    ''' which the &amp; operator treats as empty text.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fsFindSaleInstID = " SaleInstID > 0 "
        ' Same text that SortBy gives for eSortOrder.SaleID, the enum's default of 0, so the field
        ' and the SortBy getter agree before SortBy is ever set.
        osSortProductSale = " SaleID "
        vsFilterSaleInstID = "SaleInstID >0 "
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Reloads from the database using the find and sort fragments as they stand at the time of the
    ''' call.
    ''' </summary>
    Public Sub LoadProductSale()
        ' NotLoadDataSet reads False only while the fill runs, so handlers raised by the rebinding
        ' can tell a reload from a user move; sbrFillProductSaleGrid catches its own exceptions,
        ' so the flag is set back to True even when the query fails.
        _NotLoadDataSet = False
        Me.sbrFillProductSaleGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the public p-prefixed fields; call it after the user
    ''' changes row, since those fields do not follow the grid by themselves.
    ''' </summary>
    Public Sub TransferToVariable()
        Me.sbrTransferToVariable()
    End Sub
#End Region

#Region " Public Read Property "
    ''' <summary>
    ''' Number of rows fetched by the last load; ViewBy filters do not change it, so it can exceed
    ''' the number of rows the grid shows.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Row index captured by the last TransferToVariable call, or -1 when the grid had no current
    ''' row then; it does not change when the selection moves.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' The same DataSet instance is cleared and refilled by each load, so a reference taken earlier
    ''' sees the new rows.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsProductSale
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property
    ''' <summary>
    ''' eDesign.No stores False and any other value stores True.
    ''' </summary>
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

#Region " Loading of DataGrid ProductSaleGrid "
    Dim MDI As New mdiBusinessSuite2
    Private iRowCount As Integer
    Private iRowIndex As Integer
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    Dim dvProductSale As New DataView
    Dim dsProductSale As New DataSet
    ''' <summary>
    ''' Row header allowance of 57 pixels that ShowColumn subtracts from the control width before
    ''' sharing out column widths.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 35 + 20 + 2 ' 2 pixels.

#Region " Transfer records from DataSet to Varibles "
    'Variable to be transfer to/from Form for reading/writing to database
    Public piSaleID As Integer
    ''' <summary>
    ''' Each of these fields is filled from a fixed cell index in sbrTransferToVariable, from 0 for
    ''' the sale ID up to 20 for IntangibleItem.
    ''' </summary>
    Public piProductID As Integer
    Public psProductNameNo As String
    Public psSaleNo As String
    Public psUnitSign As String
    Public psSymbol As String
    Public psPaymentMode As String
    Public ptSaleNote As String
    Public pySaleDate As Date
    Public pmSalePrice As Decimal
    Public pmSaleFee As Decimal
    Public pdSaleQuantity As Decimal
    Public pmSaleExtended As Decimal
    Public pmSaleDiscountSum As Decimal
    Public pcSaleCharge As Decimal
    Public pcSaleTax As Decimal
    Public pcSaleGST As Decimal
    Public pbShipFromStock As Boolean
    Public pbSaleInstPrint As Boolean
    Public pbIntangibleItem As Boolean

#End Region

#Region " Fill DataGrid ProductSaleGrid "
    ''' <summary>
    ''' Builds the connection string, runs one SELECT and rebinds the grid. Any exception is shown
    ''' in a message box and not rethrown, so a failure during the fill leaves the DataSet cleared
    ''' and the grid unbound.
    ''' </summary>
    Private Sub sbrFillProductSaleGrid()
        ' UPDATE DataGrid ProductSaleGrid and DataSet

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME _
                            & ";DataBase =" & mdiBusinessSuite2.DATABASE _
                            & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME _
                       & "; DataBase =" & mdiBusinessSuite2.DATABASE _
                       & "; User ID=sa; Password=" _
                       & mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME _
                       & "; DataBase =" & mdiBusinessSuite2.DATABASE _
                       & "; User ID=" & mdiBusinessSuite2.USER_ID _
                       & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If
        End If
        Dim sProductSaleSelectSQL As String
        ' SqlDataAdapter.Fill opens a closed connection itself and closes it again, so no explicit
        ' Open is needed; the Finally block closes it in case the fill left it open.
        Dim dbcnProductSale As New SqlConnection(sEagleControlString)
        Try

            ' The fragments are joined in this order, and unset ones add nothing. Example:
            ' FindByProductID = 12 and FindBySaleInstPrint = Yes, with defaults elsewhere, give
            ' SELECT * FROM vProductSale WHERE  SaleInstID > 0  AND ProductID = 12 AND
            ' SaleInstPrint = 1  ORDER BY  SaleID .
            sProductSaleSelectSQL = "SELECT * FROM vProductSale" _
                                & " WHERE " & fsFindSaleInstID _
                                      & fsFindProductID _
                                      & fsFindFieldID _
                                      & fsFindCustomerID _
                                      & fsFindORGANIZATION_ID _
                                      & fsFindSaleNo _
                                      & fsFindSaleInstPrint _
                                      & fsFindSaleCollectionDone _
                                      & fsFindSalePeriod _
                                 & " ORDER BY " & osSortProductSale

            Dim dbdaProductSale As New SqlDataAdapter(sProductSaleSelectSQL, dbcnProductSale)

            ' Unbinding first keeps the grid from drawing or handling events against rows while
            ' the table is cleared and refilled.
            Me.DataSource = Nothing
            dsProductSale.Clear()
            ' The table name must stay dtProductSale: the table style built by ShowColumn maps to
            ' that name, and the lines below look the table up by it.
            dbdaProductSale.Fill(dsProductSale, "dtProductSale")

            ' Counted on the whole table, before any ViewBy filter applies.
            iRowCount = dsProductSale.Tables("dtProductSale").Rows.Count
            ' Each load replaces the DataView with a new one, so a RowFilter set by the ViewBy
            ' properties is not carried over; it returns only when a ViewBy property is next set.
            dvProductSale = New DataView(dsProductSale.Tables("dtProductSale"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvProductSale.AllowNew = False

            Me.DataSource = dvProductSale

        Catch Excep As System.Exception
            MsgBox(Excep.Message)
        Finally
            dbcnProductSale.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads by column position through the grid, whose column order is the order in which
    ''' ShowColumn adds the column styles, not the order of the view's columns.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when the bound list has no current row, which sends control to the
        ' outer Else.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            ' Only column 0, the SaleID column, is tested for DBNull; a null there counts as an
            ' empty row, and the fields get the same defaults as when no row is current.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                ' Every ShowColumn value takes this one branch, since both grid styles add the
                ' same columns in the same order.
                Select Case _ShowColumn
                    Case Else  '2.0.0R
                        ' Index n is the (n+1)th column style added in ShowColumn; for example,
                        ' index 4 is ProductNameNo and index 13 is SaleExtended.
                        piSaleID = CType(Item(iRowIndex, 0), Integer)
                        piProductID = CType(Item(iRowIndex, 1), Integer)
                        psSaleNo = CType(Item(iRowIndex, 2), String)
                        pySaleDate = CType(Item(iRowIndex, 3), Date)
                        psProductNameNo = CType(Item(iRowIndex, 4), String)
                        pdSaleQuantity = CType(Item(iRowIndex, 5), Decimal)
                        psUnitSign = CType(Item(iRowIndex, 6), String)
                        psSymbol = CType(Item(iRowIndex, 7), String)
                        pmSalePrice = CType(Item(iRowIndex, 8), Decimal)
                        pmSaleFee = CType(Item(iRowIndex, 9), Decimal)
                        pcSaleCharge = CType(Item(iRowIndex, 10), Decimal)
                        pcSaleTax = CType(Item(iRowIndex, 11), Decimal)
                        pcSaleGST = CType(Item(iRowIndex, 12), Decimal)
                        pmSaleExtended = CType(Item(iRowIndex, 13), Decimal)
                        pmSaleDiscountSum = CType(Item(iRowIndex, 14), Decimal)
                        psPaymentMode = CType(Item(iRowIndex, 15), String)
                        ptSaleNote = CType(Item(iRowIndex, 16), String)

                        ' Index 17 is the ItemBarCode column, which no field receives, so the
                        ' reads resume at 18.
                        pbShipFromStock = CType(Item(iRowIndex, 18), Boolean)
                        pbSaleInstPrint = CType(Item(iRowIndex, 19), Boolean)
                        pbIntangibleItem = CType(Item(iRowIndex, 20), Boolean)
                End Select
            Else
                ' Defaults for a blank row: zero IDs and amounts, empty texts, today's date and a
                ' quantity of 1.
                piSaleID = 0
                piProductID = 0
                psSaleNo = ""
                pySaleDate = Today
                psProductNameNo = ""
                pdSaleQuantity = 1
                psUnitSign = ""
                psSymbol = ""
                pmSalePrice = 0.0
                pmSaleFee = 0.0
                pcSaleCharge = 0
                pcSaleTax = 0
                pcSaleGST = 0
                pmSaleExtended = 0
                pmSaleDiscountSum = 0
                psPaymentMode = ""
                ptSaleNote = ""
                pbShipFromStock = False
                pbSaleInstPrint = False
                pbIntangibleItem = False
            End If
        Else
            ' Same defaults as above, used when the grid has no current row.
            piSaleID = 0
            piProductID = 0
            psSaleNo = ""
            pySaleDate = Today
            psProductNameNo = ""
            pdSaleQuantity = 1
            psUnitSign = ""
            psSymbol = ""
            pmSalePrice = 0.0
            pmSaleFee = 0.0
            pcSaleCharge = 0
            pcSaleTax = 0
            pcSaleGST = 0
            pmSaleExtended = 0
            pmSaleDiscountSum = 0
            psPaymentMode = ""
            ptSaleNote = ""
            pbShipFromStock = False
            pbSaleInstPrint = False
            pbIntangibleItem = False

        End If

    End Sub

    ''' <summary>
    ''' Applies the four ViewBy strings as one DataView RowFilter, which filters the loaded rows in
    ''' memory without going back to the database.
    ''' </summary>
    Private Sub sbrViewProductSale()
        ' Skips the rebind when the composed filter equals the current one and the view is still
        ' bound, so setting a ViewBy property to its present value does nothing.
        If dvProductSale.RowFilter = vsFilterSaleInstID & vsFilterCustomerID & vsFilterCategoryID & vsFilterProductNameNo AndAlso Me.DataSource Is dvProductSale Then Exit Sub
        ' Unbinding around the filter change makes the grid rebuild against the filtered list when
        ' it is bound again.
        Me.DataSource = Nothing
        ' vsFilterSaleInstID leads because it is the only piece without an AND; the constructor
        ' and ViewBySaleInstID never leave it empty.
        dvProductSale.RowFilter = vsFilterSaleInstID _
                                & vsFilterCustomerID _
                                & vsFilterCategoryID _
                                & vsFilterProductNameNo
        Me.DataSource = dvProductSale
    End Sub

    ''' <summary>
    ''' Each fs field holds one WHERE fragment; sbrFillProductSaleGrid reads them only on the next
    ''' LoadProductSale, so setting a FindBy property alone does not change the grid.
    ''' </summary>
    Private fsFindSaleInstID As String
    Private fsFindProductID As String
    Private fsFindFieldID As String
    Private fsFindCustomerID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindSaleNo As String
    Private fsFindSaleInstPrint As String
    Private fsFindSaleCollectionDone As String

    ''' <summary>
    ''' 0 means any positive SaleInstID, eFind.NoneOrBlank means SaleInstID 0, eFind.All also admits
    ''' 0, and any other number, for example 7, gives SaleInstID = 7.
    ''' </summary>
    Public WriteOnly Property FindBySaleInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindSaleInstID = " SaleInstID > 0 "
                Case eFind.NoneOrBlank
                    fsFindSaleInstID = " SaleInstID = 0 "
                Case eFind.All
                    fsFindSaleInstID = " SaleInstID >= 0 "
                Case Else
                    fsFindSaleInstID = " SaleInstID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Zero drops the ProductID condition, eFind.NoneOrBlank keeps only rows with ProductID 0,
    ''' eFind.All keeps positive IDs, and any other value, such as 12, gives AND ProductID = 12.
    ''' </summary>
    Public WriteOnly Property FindByProductID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindProductID = ""
                Case eFind.NoneOrBlank
                    fsFindProductID = " AND ProductID =0"
                Case eFind.All
                    fsFindProductID = " AND ProductID >0"
                Case Else
                    fsFindProductID = " AND ProductID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same scheme as FindByProductID, applied to FieldID.
    ''' </summary>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFieldID = ""
                Case eFind.NoneOrBlank
                    fsFindFieldID = " AND FieldID =0 "
                Case eFind.All
                    fsFindFieldID = " AND FieldID >0 "
                Case Else
                    fsFindFieldID = " AND FieldID = " & Value
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Same scheme as FindByProductID, applied to CustomerID.
    ''' </summary>
    Public WriteOnly Property FindByCustomerID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindCustomerID = ""
                Case eFind.NoneOrBlank
                    fsFindCustomerID = " AND CustomerID =0 "
                Case eFind.All
                    fsFindCustomerID = " AND CustomerID >0 "
                Case Else
                    fsFindCustomerID = " AND CustomerID = " & Value
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Unlike the other ID finders, zero here yields OrganizationID = 0, because Case Is &gt;= 0 is
    ''' tested first; eFind.NoneOrBlank is the value that drops the condition, and other negatives
    ''' such as -1 fall to Case Else and give OrganizationID = -1.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case eFind.NoneOrBlank
                    fsFindORGANIZATION_ID = ""
                Case eFind.All
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set

    End Property

    ''' <summary>
    ''' An empty value drops the condition; otherwise single quotes are doubled inside an N''
    ''' literal, so the value a'b becomes N'a''b'.
    ''' </summary>
    Public WriteOnly Property FindBySaleNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindSaleNo = " AND SaleNo = N'" & Value.Replace("'", "''") & "'"
            Else
                fsFindSaleNo = ""
            End If
        End Set

    End Property

    ''' <summary>
    ''' Yes and No compare the column with 1 and 0; eBoolean.None or any other value drops the
    ''' condition.
    ''' </summary>
    Public WriteOnly Property FindBySaleInstPrint() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindSaleInstPrint = " AND SaleInstPrint = 0 "
                Case eBoolean.Yes
                    fsFindSaleInstPrint = " AND SaleInstPrint = 1 "
                Case Else
                    fsFindSaleInstPrint = ""
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Same mapping as FindBySaleInstPrint, applied to SaleCollectionDone.
    ''' </summary>
    Public WriteOnly Property FindBySaleCollectionDone() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindSaleCollectionDone = " AND SaleCollectionDone = 0 "
                Case eBoolean.Yes
                    fsFindSaleCollectionDone = " AND SaleCollectionDone = 1 "
                Case Else
                    fsFindSaleCollectionDone = ""
            End Select
        End Set

    End Property

    ''' <summary>
    ''' The three date setters share fsFindSalePeriod, so whichever of FindBySaleDate,
    ''' FindFromSaleDate and FindTillSaleDate was set last decides the date condition.
    ''' </summary>
    Dim _FindBySaleDate As Date
    Dim _FindFromSaleDate As Date
    Dim _FindTillSaleDate As Date
    Private fsFindSalePeriod As String

    ''' <summary>
    ''' Nothing is the Date default here, so assigning Nothing drops the date condition; in either
    ''' case both range bounds are reset, so a later From or Till starts from an empty range.
    ''' </summary>
    Public WriteOnly Property FindBySaleDate() As Date
        Set(ByVal Value As Date)
            _FindBySaleDate = Value
            If Value <> Nothing Then
                fsFindSalePeriod = " AND SaleDate = '" _
                                & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindSalePeriod = ""
            End If
            _FindFromSaleDate = Nothing
            _FindTillSaleDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Sets the lower bound and keeps the range in order: an unset upper bound is replaced by the
    ''' fixed late date in the code, and an upper bound earlier than the new lower bound is moved up
    ''' to it, which makes the range a single day.
    ''' </summary>
    Public WriteOnly Property FindFromSaleDate() As Date
        Set(ByVal Value As Date)
            _FindFromSaleDate = Value
            If Value <> Nothing Then
                ' An unset upper bound holds the Date default, which is earlier than any set lower
                ' bound, so it always enters this branch and takes the inner If.
                If _FindTillSaleDate < _FindFromSaleDate Then
                    If _FindTillSaleDate = Nothing Then
                        _FindTillSaleDate = #12/31/2078#
                    Else
                        _FindTillSaleDate = _FindFromSaleDate
                    End If
                End If
                fsFindSalePeriod = " AND SaleDate BETWEEN '" _
                                    & _FindFromSaleDate.Date.ToString("yyy-MM-dd") & "' AND '" _
                                    & _FindTillSaleDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindSalePeriod = ""
            End If
            ' Clears the single-day date so it no longer suggests a condition that has been
            ' replaced.
            _FindBySaleDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Mirror of FindFromSaleDate: an unset lower bound becomes the fixed early date in the code,
    ''' and a lower bound later than the new upper bound is moved down to it.
    ''' </summary>
    Public WriteOnly Property FindTillSaleDate() As Date
        Set(ByVal Value As Date)
            _FindTillSaleDate = Value
            If Value <> Nothing Then
                ' The explicit Nothing test is needed because an unset lower bound, holding the
                ' Date default, is never greater than the upper bound.
                If _FindFromSaleDate > _FindTillSaleDate OrElse _FindFromSaleDate = Nothing Then
                    If _FindFromSaleDate = Nothing Then
                        _FindFromSaleDate = #1/1/1920#
                    Else
                        _FindFromSaleDate = _FindTillSaleDate
                    End If
                End If
                fsFindSalePeriod = " AND SaleDate BETWEEN '" _
                                    & _FindFromSaleDate.Date.ToString("yyy-MM-dd") & "' AND '" _
                                    & _FindTillSaleDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindSalePeriod = ""
            End If
            _FindBySaleDate = Nothing
        End Set
    End Property

#End Region

#Region " Filter Function "
    ''' <summary>
    ''' Each vs field holds one piece of a DataView RowFilter expression, which uses DataColumn
    ''' expression syntax rather than SQL.
    ''' </summary>
    Private vsFilterSaleInstID As String
    Private vsFilterCustomerID As String
    Private vsFilterCategoryID As String
    Private vsFilterProductNameNo As String

    ''' <summary>
    ''' A value above 0 selects one SaleInstID; 0 or a negative restores the default of all positive
    ''' SaleInstIDs, so this piece is never empty. Each ViewBy setter reapplies the filter
    ''' immediately.
    ''' </summary>
    Public WriteOnly Property ViewBySaleInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterSaleInstID = "SaleInstID = " & Value.ToString()
            Else
                vsFilterSaleInstID = "SaleInstID >0 "
            End If
            Me.sbrViewProductSale()
        End Set
    End Property

    ''' <summary>
    ''' A positive ID adds a CustomerID equality; 0 or a negative removes it.
    ''' </summary>
    Public WriteOnly Property ViewByCustomerID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCustomerID = " AND CustomerID = " & Value.ToString()
            Else
                vsFilterCustomerID = ""
            End If
            Me.sbrViewProductSale()
        End Set
    End Property
    ''' <summary>
    ''' Same as ViewByCustomerID, applied to CategoryID.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = " AND CategoryID = " & Value.ToString()
            Else
                vsFilterCategoryID = ""
            End If
            Me.sbrViewProductSale()
        End Set
    End Property

    ''' <summary>
    ''' Does a contains match by wrapping the text in LIKE '%...%'.
    ''' </summary>
    Public WriteOnly Property ViewByProductNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Each bracket, * and % is wrapped in brackets so LIKE reads it as a literal
                ' character, then single quotes are doubled; for example, 50% off becomes LIKE
                ' '%50[%] off%'.
                vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterProductNameNo = ""
            End If

            Me.sbrViewProductSale()
        End Set
    End Property

#End Region

#Region " Sort Function "
    ''' <summary>
    ''' ORDER BY text for the next load; the grid itself is not re-sorted when SortBy changes.
    ''' </summary>
    Private osSortProductSale As String

    Private _SortBy As eSortOrder
    ''' <summary>
    ''' Values outside the four listed leave the previous ORDER BY in place, while the getter still
    ''' returns the new value.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value
                Case eSortOrder.SaleID
                    osSortProductSale = " SaleID "
                Case eSortOrder.SaleID_Desc
                    osSortProductSale = " SaleID DESC "
                Case eSortOrder.ProductID
                    osSortProductSale = " ProductID "
                Case eSortOrder.ProductID_Desc
                    osSortProductSale = " ProductID DESC "
            End Select
        End Set
    End Property
#End Region

#Region " Grid Table Style "
    Dim GridStyle As String
    Private _ShowColumn As eGridStyle
    ''' <summary>
    ''' Rebuilds the grid's only table style on each set. Every column starts at width 0 and stays
    ''' hidden unless the Select Case widens it for the chosen style.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            ' Clearing first keeps a single style for dtProductSale, because adding a second style
            ' with the same mapping name to the collection throws.
            Me.TableStyles.Clear()

            Dim newGridTableStylesSaleDetail As New DataGridTableStyle

            With newGridTableStylesSaleDetail
                ' Must equal the table name given to Fill, so the grid picks this style for the
                ' bound view.
                .MappingName = "dtProductSale"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            ' GridProductSale columns

            Dim GridColumnSaleID As New DataGridTextBoxColumn
            With GridColumnSaleID
                .MappingName = "SaleID"
                .HeaderText = "SalID"
                .Width = 0
            End With

            Dim GridColumnProductID As New DataGridTextBoxColumn
            With GridColumnProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With

            Dim GridColumnCustomerID As New DataGridTextBoxColumn
            With GridColumnCustomerID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With

            Dim GridColumnPaymentID As New DataGridTextBoxColumn
            With GridColumnPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With

            Dim GridColumnOrganizationID As New DataGridTextBoxColumn
            With GridColumnOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            Dim GridColumnSaleNo As New DataGridTextBoxColumn
            With GridColumnSaleNo
                .MappingName = "SaleNo"
                .HeaderText = "Sale No"
                .Width = 0
            End With

            Dim GridColumnSaleDate As New DataGridTextBoxColumn
            With GridColumnSaleDate
                .MappingName = "SaleDate"
                .HeaderText = "Sale Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            Dim GridColumnSaleTax As New DataGridTextBoxColumn
            With GridColumnSaleTax
                .MappingName = "SaleTax"
                .HeaderText = "Tax"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim GridColumnSaleGST As New DataGridTextBoxColumn
            With GridColumnSaleGST
                .MappingName = "SaleGST"
                .HeaderText = "GST"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim GridColumnSaleSurchage As New DataGridTextBoxColumn
            With GridColumnSaleSurchage
                .MappingName = "SaleSurchage"
                .HeaderText = "Surchage"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim GridColumnSaleDiscount As New DataGridTextBoxColumn
            With GridColumnSaleDiscount
                .MappingName = "SaleDiscount"
                .HeaderText = "Discount"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim GridColumnProductNameNo As New DataGridTextBoxColumn
            With GridColumnProductNameNo
                .MappingName = "ProductNameNo"
                .HeaderText = "Product"
                .Width = 0
            End With

            Dim GridColumnItemBarCode As New DataGridTextBoxColumn
            With GridColumnItemBarCode
                .MappingName = "ItemBarCode"
                .HeaderText = "Bar Code"
                .Width = 0
            End With

            Dim GridColumnSalePrice As New DataGridTextBoxColumn
            With GridColumnSalePrice
                .MappingName = "SalePrice"
                .HeaderText = "Price"
                .Format = mdiBusinessSuite2.FORMAT_UNIT_PRICE
                .Width = 0
            End With

            Dim GridColumnSaleFee As New DataGridTextBoxColumn
            With GridColumnSaleFee
                .MappingName = "SaleFee"
                .HeaderText = "Fee"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim GridColumnSaleCharge As New DataGridTextBoxColumn
            With GridColumnSaleCharge
                .MappingName = "SaleCharge"
                .HeaderText = "Chrg"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim GridColumnSaleQuantity As New DataGridTextBoxColumn
            With GridColumnSaleQuantity
                .MappingName = "SaleQuantity"
                .HeaderText = "Sale Qty"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            Dim GridColumnSaleNote As New DataGridTextBoxColumn
            With GridColumnSaleNote
                .MappingName = "SaleNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            Dim GridColumnSymbol As New DataGridTextBoxColumn
            With GridColumnSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            Dim GridColumnSaleExtended As New DataGridTextBoxColumn
            With GridColumnSaleExtended
                .MappingName = "SaleExtended"
                .HeaderText = "Extended"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim GridColumnSaleDiscountSum As New DataGridTextBoxColumn
            With GridColumnSaleDiscountSum
                .MappingName = "SaleDiscountSum"
                .HeaderText = "Gross"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim GridColumnUnitSign As New DataGridTextBoxColumn
            With GridColumnUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With

            Dim GridColumnCurrencyName As New DataGridTextBoxColumn
            With GridColumnCurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            Dim GridColumnPaymentMode As New DataGridTextBoxColumn
            With GridColumnPaymentMode
                .MappingName = "PaymentMode"
                .HeaderText = "Payment Mode"
                .Width = 0
            End With

            Dim GridColumnPaymentTerm As New DataGridTextBoxColumn
            With GridColumnPaymentTerm
                .MappingName = "PaymentTerm"
                .HeaderText = "Payment Term"
                .Width = 0
            End With

            Dim GridColumnShipFromStock As New DataGridBoolColumn
            With GridColumnShipFromStock
                .MappingName = "ShipFromStock"
                .HeaderText = "SFS"
                .Width = 0
            End With

            Dim GridColumnSaleInstPrint As New DataGridBoolColumn
            With GridColumnSaleInstPrint
                .MappingName = "SaleInstPrint"
                .HeaderText = "Print"
                .Width = 0
            End With

            Dim GridColumnIntangibleItem As New DataGridBoolColumn
            With GridColumnIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With

            With newGridTableStylesSaleDetail.GridColumnStyles
                ' Widths use the control width at the moment of the set, so ShowColumn must be set
                ' again after the control is resized.
                Select Case _ShowColumn
                    ' The 40 pixels held back equal ShipFromStock's fixed width, and the five
                    ' shares sum to 1. Example: a width of 600 leaves 600 - 57 - 40 = 503, giving
                    ' ProductNameNo 226, SaleQuantity, SalePrice and SaleExtended 75 each,
                    ' UnitSign 50 and ShipFromStock 40.
                    Case eGridStyle.ProductSale_Auto
                        GridColumnProductNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.45)
                        With GridColumnSaleQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        GridColumnUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.1)
                        With GridColumnSalePrice
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With GridColumnSaleExtended
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With GridColumnShipFromStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' Here 70 pixels are held back for SaleDate's fixed width, and the eight
                    ' shares again sum to 1; with a width of 600 the base is 473, so ProductNameNo
                    ' gets 142, SaleNote 71 and UnitSign and Symbol 35 each.
                    Case eGridStyle.ProductSaleQuery_Auto  '2.0.0R
                        GridColumnSaleNo.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                        GridColumnSaleDate.Width = 70
                        GridColumnProductNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.3)
                        With GridColumnSaleQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        GridColumnUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.075)
                        With GridColumnSymbol
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.075)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With GridColumnSalePrice
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With GridColumnSaleDiscountSum
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        GridColumnSaleNote.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.15)
                End Select

                ' This order sets the column indexes that sbrTransferToVariable reads, from 0 for
                ' SaleID to 20 for IntangibleItem; inserting, removing or moving an Add shifts
                ' every index after it.
                .Add(GridColumnSaleID)
                .Add(GridColumnProductID)
                .Add(GridColumnSaleNo)
                .Add(GridColumnSaleDate)
                .Add(GridColumnProductNameNo)
                .Add(GridColumnSaleQuantity)
                .Add(GridColumnUnitSign)
                .Add(GridColumnSymbol)
                .Add(GridColumnSalePrice)
                .Add(GridColumnSaleFee)
                .Add(GridColumnSaleCharge)
                .Add(GridColumnSaleTax)
                .Add(GridColumnSaleGST)
                .Add(GridColumnSaleExtended)
                .Add(GridColumnSaleDiscountSum)
                .Add(GridColumnPaymentMode)
                .Add(GridColumnSaleNote)
                .Add(GridColumnItemBarCode)
                .Add(GridColumnShipFromStock)
                .Add(GridColumnSaleInstPrint)
                .Add(GridColumnIntangibleItem)
            End With
            Me.TableStyles.Add(newGridTableStylesSaleDetail)

        End Set
    End Property

    ''' <summary>
    ''' None, the value 0, is what the FindBy boolean setters treat as no condition.
    ''' </summary>
    Public Enum eBoolean
        None = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum eDesign
        No = 0
        Yes = 1
    End Enum

    ''' <summary>
    ''' Negative so they never clash with 0 or a real positive ID passed to the FindBy ID setters.
    ''' </summary>
    Public Enum eFind
        NoneOrBlank = -2
        All = -3
    End Enum

    ''' <summary>
    ''' Chooses which columns ShowColumn widens; both styles add the same column list.
    ''' </summary>
    Public Enum eGridStyle
        ProductSale_Auto = 0
        ProductSaleQuery_Auto = 1
    End Enum

    ''' <summary>
    ''' Each value maps to one ORDER BY text in SortBy.
    ''' </summary>
    Public Enum eSortOrder
        SaleID = 0
        SaleID_Desc = 1
        ProductID = 2
        ProductID_Desc = 3
    End Enum

#End Region

#End Region

End Class
