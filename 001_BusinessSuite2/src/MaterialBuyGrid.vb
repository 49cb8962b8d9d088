' Loads material purchase rows from the vMaterialBuy view into a DataSet and shows them in this
' grid, narrowing them at two levels. The Find properties store SQL WHERE fragments and SortBy
' stores the ORDER BY clause; these take effect only on the next LoadMaterialBuy call. The View
' properties set a DataView RowFilter on the rows already loaded and apply it at once. ShowColumn
' rebuilds the table style that maps the loaded table to visible columns. TransferToVariable reads
' the current row by column position into the public fields, so its indices depend on the order in
' which ShowColumn adds the columns.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports NebulaClassLibrary
Imports BusinessSuite2.mdiBusinessSuite2

''' <summary>
''' Grid control over material purchases; uses DataSource, CurrentRowIndex, Item and TableStyles of
''' the Windows Forms DataGrid it works with.
''' </summary>
Public Class MaterialBuyGrid

    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Number of rows returned by the last fill, or 0 after a failed fill; the View filters do not
    ''' change it.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Row index captured by the last TransferToVariable call, not tracked live.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadMaterialBuy is refilling the grid, so code that reacts to binding
    ''' changes can read NotLoadDataSet and tell that a reload is under way.
    ''' </summary>
    Dim _NotLoadDataSet As Boolean = True
    ''' <summary>
    ''' Set through the Designing property.
    ''' </summary>
    Dim bDesign As Boolean
    ''' <summary>
    ''' Rebuilt from the global server and login settings on every fill.
    ''' </summary>
    Private sEagleControlString As String

    ''' <summary>
    ''' Replaced by a new view over the table on each fill, so any RowFilter set earlier does not
    ''' survive a reload.
    ''' </summary>
    Dim dvMaterialBuy As New DataView
    ''' <summary>
    ''' Reused across loads; Clear empties its rows and Fill adds new ones to the "dtMaterialBuy"
    ''' table.
    ''' </summary>
    Dim dsMaterialBuy As New DataSet

    ''' <summary>
    ''' Subtracted from the control width before ShowColumn shares the rest out among the visible
    ''' columns.
    ''' </summary>
    Dim iRowHeaderWidth As Int32 = 57


    'Public
    Public piBuyID As Int32
    ''' <summary>
    ''' Together with piBuyID, these fields receive the current row's values in TransferToVariable,
    ''' or the defaults (zeros, empty strings, today, quantity 1, False) when there is no usable
    ''' row.
    ''' </summary>
    Public piMaterialID As Int32
    Public psMaterialNameNo As String
    Public psBuyNo As String
    Public psUnitSign As String
    Public psSymbol As String
    Public psPaymentMode As String
    Public ptBuyNote As String
    Public pyBuyDate As Date
    Public pmBuyCost As Decimal
    Public pmBuyFee As Decimal
    Public pdBuyQuantity As Decimal
    Public pmBuyExtended As Decimal
    Public pmBuyDiscountSum As Decimal
    Public pcBuyCharge As Decimal
    Public pcBuyTax As Decimal
    Public pcBuyGST As Decimal
    Public pbShipToStock As Boolean
    Public pbBuyPaymentDone As Boolean
    Public pbIntangibleItem As Boolean

    ''' <summary>
    ''' SQL WHERE fragments joined in declaration order after "WHERE". fsFindBuyInstID comes first,
    ''' so it carries no AND and must never be empty; every other fragment either starts with " AND"
    ''' or is empty. A fragment that was never set is Nothing, which concatenates as an empty
    ''' string.
    ''' </summary>
    Private fsFindBuyInstID As String
    Private fsFindMaterialID As String
    Private fsFindFieldID As String
    Private fsFindSupplierID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindBuyNo As String
    Private fsFindBuyNoValue As String
    Private fsFindBuyPaymentDone As String
    ''' <summary>
    ''' The single-day and range setters reset each other's stored dates so that a stale bound is
    ''' not combined with a new one.
    ''' </summary>
    Private _FindByBuyDate As Date
    ''' <summary>
    ''' From and Till are kept between setter calls so that setting one end can rebuild the range
    ''' with the other.
    ''' </summary>
    Private _FindFromBuyDate As Date
    Private _FindTillBuyDate As Date
    ''' <summary>
    ''' Shared by all three date setters; whichever ran last decides the date condition.
    ''' </summary>
    Private fsFindBuyPeriod As String

    ''' <summary>
    ''' DataView RowFilter pieces, joined in this order. vsFilterBuyInstID always holds a condition
    ''' because the other pieces begin with " AND".
    ''' </summary>
    Private vsFilterBuyInstID As String
    Private vsFilterSupplierID As String
    Private vsFilterCategoryID As String
    Private vsFilterMaterialNameNo As String

    ''' <summary>
    ''' ORDER BY clause for the next fill.
    ''' </summary>
    Private osSortMaterialBuy As String

    ''' <summary>
    ''' Defaults to BuyID (0), which matches the constructor's initial sort clause.
    ''' </summary>
    Dim _SortBy As eSortOrder

    Dim GridStyle As String
    Dim _ShowColumn As eGridStyle

    ''' <summary>
    ''' Sets the defaults so that an immediate LoadMaterialBuy runs "WHERE  BuyInstID &gt; 0  ORDER
    ''' BY  BuyID " and the view filter is valid before any View property is set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'FindMaterialBuy
        fsFindBuyInstID = " BuyInstID > 0 "

        osSortMaterialBuy = " BuyID "

        vsFilterBuyInstID = "BuyInstID >0 "
    End Sub

#Region " Load Data "

    ''' <summary>
    ''' Public entry for a reload: it lowers the NotLoadDataSet flag around the fill so the flag
    ''' reads False for the whole refill.
    ''' </summary>
    Public Sub LoadMaterialBuy()
        _NotLoadDataSet = False

        sbrFillMaterialBuyGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Public wrapper that copies the grid's current row into the public p* fields.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Builds the connection string and the SELECT from the stored Find and sort fragments, fills
    ''' the DataSet, and rebinds the grid to a fresh DataView. Any error is reported in a message
    ''' box and leaves RowCount at 0.
    ''' </summary>
    Private Sub sbrFillMaterialBuyGrid()
        Dim oEagleContrConnection As SqlConnection
        Dim oEagleContrCommand As SqlCommand
        Dim oEagleContrDataAdapter As SqlDataAdapter
        Dim osLoadSql As String
        Dim ex As Exception

        ' An empty USER_ID selects Windows integrated security, LOCAL_ADMIN selects the sa login,
        ' and otherwise the stored user and password are used.
        If USER_ID = "" Then
            sEagleControlString = "Server=" & SERVER_NAME &
            ";DataBase =" & DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf (LOCAL_ADMIN) Then
            sEagleControlString = "Server=" & SERVER_NAME &
            "; DataBase =" & DATABASE & "; User ID=sa; Password=" & SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & SERVER_NAME &
            "; DataBase =" & DATABASE & "; User ID=" & USER_ID & "; Password=" & PASSWORD &
            "; "
        End If

        oEagleContrConnection = New SqlConnection(sEagleControlString)
        oEagleContrCommand = New SqlCommand

        Try
            ' Example: FindByMaterialID = 5 and FindByBuyPaymentDone = No with the defaults give
            ' "SELECT * FROM vMaterialBuy WHERE  BuyInstID > 0  AND MaterialID = 5 AND
            ' BuyPaymentDone = 0  ORDER BY  BuyID ".
            osLoadSql = "SELECT * FROM vMaterialBuy WHERE " &
            fsFindBuyInstID & fsFindMaterialID & fsFindFieldID & fsFindSupplierID &
            fsFindORGANIZATION_ID & fsFindBuyNo & fsFindBuyPaymentDone &
            fsFindBuyPeriod & " ORDER BY " & osSortMaterialBuy

            oEagleContrDataAdapter = New SqlDataAdapter(osLoadSql, oEagleContrConnection)
            ' The parameter is added only when the query text refers to @BuyNo; otherwise the
            ' command has no parameters.
            If fsFindBuyNo <> "" Then
                oEagleContrDataAdapter.SelectCommand.Parameters.AddWithValue("@BuyNo", fsFindBuyNoValue)
            End If
            ' Unbinds the grid before the table is cleared and refilled, so those changes do not
            ' pass through a bound view.
            DataSource = Nothing
            dsMaterialBuy.Clear()
            ' Fill opens and closes the connection itself; it creates the "dtMaterialBuy" table on
            ' the first load, and that name is the one ShowColumn's table style maps to.
            oEagleContrDataAdapter.Fill(dsMaterialBuy, "dtMaterialBuy")

            ' Counts every loaded row, before any View filter.
            iRowCount = dsMaterialBuy.Tables("dtMaterialBuy").Rows.Count

            dvMaterialBuy = New DataView(dsMaterialBuy.Tables("dtMaterialBuy"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvMaterialBuy.AllowNew = False
            DataSource = dvMaterialBuy

        Catch ex
            ' If the failure happens after the unbind above, the grid stays without a data source
            ' until the next successful load.
            iRowCount = 0
            MsgBox(ex.Message)
        Finally
            ' Runs on success and on failure; closing a connection that is already closed does
            ' nothing.
            oEagleContrConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Grid Item(row, column) reads by the index of the column style, so indices 0 to 19 follow the
    ''' order of the Add calls in ShowColumn (0 BuyID … 19 IntangibleItem). The Select Case has only
    ''' Case Else, so both grid styles use this one mapping.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when the grid has no current row, which leads to the defaults in
        ' the outer Else.
        iRowIndex = CurrentRowIndex
        If iRowIndex >= 0 Then
            ' A null BuyID in the first column counts as no row and gives the same defaults as
            ' having no current row.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Select Case Me._ShowColumn
                    Case Else
                        piBuyID = Me.Item(iRowIndex, 0)
                        piMaterialID = Me.Item(iRowIndex, 1)
                        psBuyNo = Me.Item(iRowIndex, 2)
                        pyBuyDate = Me.Item(iRowIndex, 3)
                        psMaterialNameNo = Me.Item(iRowIndex, 4)
                        pdBuyQuantity = Me.Item(iRowIndex, 5)
                        psUnitSign = Me.Item(iRowIndex, 6)
                        psSymbol = Me.Item(iRowIndex, 7)
                        pmBuyCost = Me.Item(iRowIndex, 8)
                        pmBuyFee = Me.Item(iRowIndex, 9)
                        pcBuyCharge = Me.Item(iRowIndex, 10)
                        pcBuyTax = Me.Item(iRowIndex, 11)
                        pcBuyGST = Me.Item(iRowIndex, 12)
                        pmBuyExtended = Me.Item(iRowIndex, 13)
                        pmBuyDiscountSum = Me.Item(iRowIndex, 14)
                        psPaymentMode = Me.Item(iRowIndex, 15)
                        ptBuyNote = Me.Item(iRowIndex, 16)
                        pbShipToStock = Me.Item(iRowIndex, 17)
                        pbBuyPaymentDone = Me.Item(iRowIndex, 18)
                        pbIntangibleItem = Me.Item(iRowIndex, 19)
                End Select

            Else
                ' Defaults for a row without a BuyID; quantity starts at 1 and the date at today.
                piBuyID = 0
                piMaterialID = 0
                psBuyNo = ""
                pyBuyDate = Today
                psMaterialNameNo = ""
                pdBuyQuantity = 1
                psUnitSign = ""
                psSymbol = ""
                pmBuyCost = 0
                pmBuyFee = 0
                pcBuyCharge = 0
                pcBuyTax = 0
                pcBuyGST = 0
                pmBuyExtended = 0
                pmBuyDiscountSum = 0
                psPaymentMode = ""
                ptBuyNote = ""
                pbShipToStock = False
                pbBuyPaymentDone = False
                pbIntangibleItem = False

            End If

        Else
            ' Same defaults as above, used when no row is current.
            piBuyID = 0
            piMaterialID = 0
            psBuyNo = ""
            pyBuyDate = Today
            psMaterialNameNo = ""
            pdBuyQuantity = 1
            psUnitSign = ""
            psSymbol = ""
            pmBuyCost = 0
            pmBuyFee = 0
            pcBuyCharge = 0
            pcBuyTax = 0
            pcBuyGST = 0
            pmBuyExtended = 0
            pmBuyDiscountSum = 0
            psPaymentMode = ""
            ptBuyNote = ""
            pbShipToStock = False
            pbBuyPaymentDone = False
            pbIntangibleItem = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the RowFilter from the four View pieces and rebinds. It returns early when that
    ''' filter is already set and the grid is already bound to the view, so no needless unbind and
    ''' rebind happens.
    ''' </summary>
    Private Sub sbrViewMaterialBuy()
        If dvMaterialBuy.RowFilter = vsFilterBuyInstID & vsFilterSupplierID & vsFilterCategoryID & vsFilterMaterialNameNo AndAlso DataSource Is dvMaterialBuy Then Exit Sub
        DataSource = Nothing
        ' The grid is unbound while the filter changes and then bound again to the same view.
        dvMaterialBuy.RowFilter = vsFilterBuyInstID & vsFilterSupplierID & vsFilterCategoryID & vsFilterMaterialNameNo

        DataSource = dvMaterialBuy
    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Three-state choice for FindByBuyPaymentDone; None adds no condition.
    ''' </summary>
    Public Enum eBoolean
        None = 0
        Yes = 1
        No = 2
    End Enum

    ''' <summary>
    ''' Sort choices that SortBy turns into ORDER BY clauses.
    ''' </summary>
    Public Enum eSortOrder
        BuyID = 0
        BuyID_Desc = 1

        MaterialID = 2
        MaterialID_Desc = 3
    End Enum

    ''' <summary>
    ''' Value type for the write-only Designing property.
    ''' </summary>
    Public Enum eDesign
        No = 0
        Yes = 1


    End Enum

    ''' <summary>
    ''' Column layouts that ShowColumn can build.
    ''' </summary>
    Enum eGridStyle
        MaterialBuy_Auto = 0
        MaterialBuyQuery_Auto = 1

    End Enum

#Region " Read Only "
    ''' <summary>
    ''' Rows loaded by the last fill, not only those that pass the current View filter.
    ''' </summary>
    Public ReadOnly Property RowCount() As Int32
        Get
            Return iRowCount


        End Get
    End Property

    ''' <summary>
    ''' Index stored by the last TransferToVariable call, or -1 if no row was current at that time.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Int32
        Get
            Return iRowIndex


        End Get
    End Property

    ''' <summary>
    ''' Returns the same DataSet instance on every call; a reload clears it and refills it in place.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsMaterialBuy

        End Get
    End Property

    ''' <summary>
    ''' True except while LoadMaterialBuy is running its fill.
    ''' </summary>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property

#End Region

#Region " Design "
    ''' <summary>
    ''' Any value other than eDesign.No sets the flag.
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

#Region " Find "
    ''' <summary>
    ''' Codes: -2 gives "= 0", 0 gives the default "&gt; 0", -3 gives "&gt;= 0" (which also lets 0
    ''' through), and any other value matches that exact ID. This is the first WHERE term, so it has
    ''' no AND.
    ''' </summary>
    Public WriteOnly Property FindByBuyInstID() As Int32
        Set(ByVal Value As Int32)

            Select Case Value
                Case -2 'is null
                    fsFindBuyInstID = " BuyInstID = 0 "
                Case 0 'is true no condition
                    fsFindBuyInstID = " BuyInstID > 0 "
                Case -3 'is false
                    fsFindBuyInstID = " BuyInstID >= 0 "
                Case Else
                    fsFindBuyInstID = " BuyInstID = " & Value
            End Select


        End Set
    End Property

    ''' <summary>
    ''' Same codes as FindByMaterialID's siblings: -2 matches MaterialID 0, 0 drops the condition,
    ''' -3 requires a positive ID, and any other value matches exactly.
    ''' </summary>
    Public WriteOnly Property FindByMaterialID() As Int32
        Set(ByVal Value As Int32)
            Select Case Value
                Case -2 'is null
                    fsFindMaterialID = " AND MaterialID =0"
                Case 0 'is true no condition
                    fsFindMaterialID = ""
                Case -3 'is false
                    fsFindMaterialID = " AND MaterialID >0"

                Case Else
                    fsFindMaterialID = " AND MaterialID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same code convention as FindByMaterialID, applied to FieldID.
    ''' </summary>
    Public WriteOnly Property FindByFieldID() As Int32
        Set(ByVal Value As Int32)
            Select Case Value
                Case -2 'is null
                    fsFindFieldID = " AND FieldID =0 "
                Case 0 'is true no condition
                    fsFindFieldID = ""
                Case -3 'is false
                    fsFindFieldID = " AND FieldID >0 "

                Case Else
                    fsFindFieldID = " AND FieldID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same code convention as FindByMaterialID, applied to SupplierID.
    ''' </summary>
    Public WriteOnly Property FindBySupplierID() As Int32
        Set(ByVal Value As Int32)
            Select Case Value
                Case -2 'is null
                    fsFindSupplierID = " AND SupplierID =0 "
                Case 0 'is true no condition
                    fsFindSupplierID = ""
                Case -3 'is false
                    fsFindSupplierID = " AND SupplierID >0 "

                Case Else
                    fsFindSupplierID = " AND SupplierID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Uses a different convention from the other ID finders. Cases are tested in order, so 0 and
    ''' above match exactly (0 gives "OrganizationID = 0", not "no condition"); -2 drops the
    ''' condition, -3 requires a positive ID, and other negatives such as -1 match that exact value.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Int32
        Set(ByVal Value As Int32)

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

    Public WriteOnly Property FindByBuyNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindBuyNo = " AND BuyNo = @BuyNo"
                fsFindBuyNoValue = Value
            Else
                fsFindBuyNo = ""
                fsFindBuyNoValue = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' No and Yes map to 0 and 1; None, or any value not in the enum, adds no condition.
    ''' </summary>
    Public WriteOnly Property FindByBuyPaymentDone() As eBoolean
        Set(ByVal Value As eBoolean)

            Select Case Value
                Case eBoolean.No '=No
                    fsFindBuyPaymentDone = " AND BuyPaymentDone = 0 "
                Case eBoolean.Yes
                    fsFindBuyPaymentDone = " AND BuyPaymentDone = 1 "
                Case Else
                    fsFindBuyPaymentDone = ""

            End Select
        End Set
    End Property

    ''' <summary>
    ''' CDate(Nothing) is Date.MinValue and means unset, which clears the date condition. From and
    ''' Till are reset so that a later range setter starts fresh instead of reusing old bounds.
    ''' </summary>
    Public WriteOnly Property FindByBuyDate() As Date
        Set(ByVal Value As Date)
            _FindByBuyDate = Value

            If Value <> CDate(Nothing) Then
                fsFindBuyPeriod = " AND BuyDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindBuyPeriod = ""
            End If

            'Deallocating FromToDate
            _FindFromBuyDate = Nothing
            _FindTillBuyDate = Nothing

        End Set
    End Property

    ''' <summary>
    ''' Sets the lower bound and rebuilds the BETWEEN condition. An unset Till (MinValue) is always
    ''' earlier than a real From, so it becomes the fixed tick-constant date as the upper end. A
    ''' stored Till earlier than the new From is raised to From: Till at day 10 and From set to day
    ''' 15 gives a single-day range on day 15. Passing MinValue clears the whole period but keeps
    ''' the stored Till.
    ''' </summary>
    Public WriteOnly Property FindFromBuyDate() As Date
        Set(ByVal Value As Date)
            _FindFromBuyDate = Value
            If Value <> CDate(Nothing) Then
                If _FindTillBuyDate < _FindFromBuyDate Then
                    If _FindTillBuyDate = CDate(Nothing) Then
                        _FindTillBuyDate = New DateTime(655752672000000000)
                    Else
                        _FindTillBuyDate = _FindFromBuyDate
                    End If
                End If

                fsFindBuyPeriod = " AND BuyDate BETWEEN '" & _FindFromBuyDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillBuyDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindBuyPeriod = ""
            End If

            _FindByBuyDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Mirror of FindFromBuyDate. An unset From becomes the fixed tick-constant date as the lower
    ''' end, and a From later than the new Till is lowered to Till. Passing MinValue clears the
    ''' period, and either way the single-day date is reset.
    ''' </summary>
    Public WriteOnly Property FindTillBuyDate() As Date
        Set(ByVal Value As Date)
            _FindTillBuyDate = Value
            If Value <> CDate(Nothing) Then
                If _FindFromBuyDate > _FindTillBuyDate OrElse _FindFromBuyDate = CDate(Nothing) Then
                    If _FindFromBuyDate = CDate(Nothing) Then
                        _FindFromBuyDate = New DateTime(605576736000000000)
                    Else
                        _FindFromBuyDate = _FindTillBuyDate

                    End If
                End If

                fsFindBuyPeriod = " AND BuyDate BETWEEN '" & _FindFromBuyDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillBuyDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindBuyPeriod = ""
            End If

            _FindByBuyDate = Nothing

        End Set
    End Property


#End Region

#Region " View "
    'sbrViewMaterialBuy
    Public WriteOnly Property ViewByBuyInstID() As Int32
        Set(ByVal Value As Int32)
            ' A positive ID limits the loaded rows to that instance; zero or negative restores
            ' "BuyInstID >0 ". The filter applies at once, with no reload.
            If Value > 0 Then
                vsFilterBuyInstID = "BuyInstID = " & Value.ToString
            Else
                vsFilterBuyInstID = "BuyInstID >0 "
            End If
            sbrViewMaterialBuy()
        End Set
    End Property

    Public WriteOnly Property ViewBySupplierID() As Integer
        Set(ByVal Value As Integer)
            ' A positive value adds the supplier condition; zero or negative removes it. The view
            ' is refiltered at once.
            If Value > 0 Then
                vsFilterSupplierID = " AND SupplierID = " & Value.ToString
            Else
                vsFilterSupplierID = ""
            End If
            sbrViewMaterialBuy()
        End Set
    End Property
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' A positive value adds the category condition; zero or negative removes it.
            ' Refiltering happens at once.
            If Value > 0 Then
                vsFilterCategoryID = " AND CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = ""
            End If
            sbrViewMaterialBuy()
        End Set
    End Property

    Public WriteOnly Property ViewByMaterialNameNo() As String
        Set(ByVal Value As String)
            ' Wraps each [, ], * and % in brackets so it matches literally in a DataView LIKE,
            ' then doubles single quotes. Example: "A*1" becomes " AND MaterialNameNo LIKE
            ' '%A[*]1%' ", a contains-match.
            If Value <> "" Then
                vsFilterMaterialNameNo = " AND MaterialNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterMaterialNameNo = ""
            End If
            sbrViewMaterialBuy()
        End Set
    End Property

#End Region

#Region " Sort "
    ''' <summary>
    ''' Takes effect only on the next LoadMaterialBuy; a value outside the enum keeps the previous
    ''' ORDER BY clause.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value
                Case eSortOrder.BuyID
                    osSortMaterialBuy = " BuyID "
                Case eSortOrder.BuyID_Desc
                    osSortMaterialBuy = " BuyID DESC "

                Case eSortOrder.MaterialID
                    osSortMaterialBuy = " MaterialID "
                Case eSortOrder.MaterialID_Desc
                    osSortMaterialBuy = " MaterialID DESC "
            End Select

        End Set
    End Property
#End Region

#Region " Style "
    ''' <summary>
    ''' Clears the table styles and builds a single style mapped to "dtMaterialBuy". Every column
    ''' starts at width 0, which hides it, and the chosen layout then widens only its own columns.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn

        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            TableStyles.Clear()

            Dim oBuyID As DataGridTextBoxColumn
            Dim oMaterialID As DataGridTextBoxColumn
            Dim oSupplierID As DataGridTextBoxColumn
            Dim oPaymentID As DataGridTextBoxColumn
            Dim oOrganizationID As DataGridTextBoxColumn

            Dim oBuyNo As DataGridTextBoxColumn
            Dim oBuyDate As DataGridTextBoxColumn
            Dim oBuyTax As DataGridTextBoxColumn
            Dim oBuyGST As DataGridTextBoxColumn
            Dim oBuySurchage As DataGridTextBoxColumn
            Dim oBuyDiscount As DataGridTextBoxColumn

            Dim oMaterialNameNo As DataGridTextBoxColumn

            Dim oBuyCost As DataGridTextBoxColumn
            Dim oBuyFee As DataGridTextBoxColumn
            Dim oBuyCharge As DataGridTextBoxColumn
            Dim oBuyQuantity As DataGridTextBoxColumn
            Dim oBuyNote As DataGridTextBoxColumn

            Dim oSymbol As DataGridTextBoxColumn
            Dim oUnitSign As DataGridTextBoxColumn

            Dim oBuyExtended As DataGridTextBoxColumn
            Dim oBuyDiscountSum As DataGridTextBoxColumn

            Dim oCurrencyName As DataGridTextBoxColumn

            Dim oPaymentMode As DataGridTextBoxColumn
            Dim oPaymentTerm As DataGridTextBoxColumn

            Dim oShipToStock As DataGridBoolColumn
            Dim oBuyPaymentDone As DataGridBoolColumn
            Dim oIntangibleItem As DataGridBoolColumn

            Dim oMyGridTableStyle As New DataGridTableStyle

            With oMyGridTableStyle
                ' Must equal the table name used in the fill, or the style is not applied.
                .MappingName = "dtMaterialBuy"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            ' Set format depending on the column type.

            oBuyID = New DataGridTextBoxColumn
            With oBuyID
                .MappingName = "BuyID"
                .HeaderText = "BuyID"
                .Width = 0

            End With

            oMaterialID = New DataGridTextBoxColumn
            With oMaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                .Width = 0

            End With

            oSupplierID = New DataGridTextBoxColumn
            With oSupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0

            End With

            oPaymentID = New DataGridTextBoxColumn
            With oPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0

            End With

            oOrganizationID = New DataGridTextBoxColumn
            With oOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0

            End With

            oBuyNo = New DataGridTextBoxColumn
            With oBuyNo
                .MappingName = "BuyNo"
                .HeaderText = "Sup. Sale No"
                .Width = 0
            End With

            oBuyDate = New DataGridTextBoxColumn
            With oBuyDate
                .MappingName = "BuyDate"
                .HeaderText = "Buy Date"
                .Format = FORMAT_DATE
                .Width = 0

            End With

            oBuyTax = New DataGridTextBoxColumn
            With oBuyTax
                .MappingName = "BuyTax"
                .HeaderText = "Duty"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With

            oBuyGST = New DataGridTextBoxColumn
            With oBuyGST
                .MappingName = "BuyGST"
                .HeaderText = "VAT"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With

            oBuySurchage = New DataGridTextBoxColumn
            With oBuySurchage
                .MappingName = "BuySurchage"
                .HeaderText = "Surchage"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With

            oBuyDiscount = New DataGridTextBoxColumn
            With oBuyDiscount
                .MappingName = "BuyDiscount"
                .HeaderText = "Discount"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With

            oMaterialNameNo = New DataGridTextBoxColumn
            With oMaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With

            oBuyCost = New DataGridTextBoxColumn
            With oBuyCost
                .MappingName = "BuyCost"
                .HeaderText = "Cost"
                .Format = FORMAT_UNIT_COST
                .Width = 0
            End With

            oBuyFee = New DataGridTextBoxColumn
            With oBuyFee
                .MappingName = "BuyFee"
                .HeaderText = "Fee"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With

            oBuyCharge = New DataGridTextBoxColumn
            With oBuyCharge
                .MappingName = "BuyCharge"
                .HeaderText = "Chrg"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With


            oBuyQuantity = New DataGridTextBoxColumn
            With oBuyQuantity
                .MappingName = "BuyQuantity"
                .HeaderText = "Buy Qty"
                .Format = FORMAT_MATERIAL_QUANTITY
                .Width = 0

            End With

            oBuyNote = New DataGridTextBoxColumn
            With oBuyNote
                .MappingName = "BuyNote"
                .HeaderText = "Note"

                .Width = 0
            End With

            oSymbol = New DataGridTextBoxColumn
            With oSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            oBuyExtended = New DataGridTextBoxColumn
            With oBuyExtended
                .MappingName = "BuyExtended"
                .HeaderText = "Extended"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With

            oBuyDiscountSum = New DataGridTextBoxColumn
            With oBuyDiscountSum
                .MappingName = "BuyDiscountSum"
                .HeaderText = "Gross"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With


            oUnitSign = New DataGridTextBoxColumn
            With oUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With

            oCurrencyName = New DataGridTextBoxColumn
            With oCurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            oPaymentMode = New DataGridTextBoxColumn
            With oPaymentMode
                .MappingName = "PaymentMode"
                .HeaderText = "Payment Mode"
                .Width = 0
            End With

            oPaymentTerm = New DataGridTextBoxColumn
            With oPaymentTerm
                .MappingName = "PaymentTerm"
                .HeaderText = "Payment Term"
                .Width = 0
            End With

            oShipToStock = New DataGridBoolColumn
            With oShipToStock
                .MappingName = "ShipToStock"
                .HeaderText = "STS"
                .Width = 0
            End With

            oBuyPaymentDone = New DataGridBoolColumn
            With oBuyPaymentDone
                .MappingName = "BuyPaymentDone"
                .HeaderText = "Paid"
                .Width = 0
            End With


            oIntangibleItem = New DataGridBoolColumn
            With oIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With

            With oMyGridTableStyle.GridColumnStyles

                Select Case _ShowColumn
                    Case eGridStyle.MaterialBuy_Auto

                        ' Shares out (Width - 57 - 40) as 45/15/10/15/15 percent, which adds up to
                        ' the whole. Example: with Width 600 there are 503 pixels, giving 226, 75,
                        ' 50, 75 and 75, plus a fixed 40 for the ShipToStock column.
                        oMaterialNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.45)
                        With oBuyQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        oUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.1)

                        With oBuyCost
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With oBuyExtended
                            .Width = CInt((Me.Width - iRowHeaderWidth - 40) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With oShipToStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center

                        End With


                    Case eGridStyle.MaterialBuyQuery_Auto
                        ' Shares out (Width - 57 - 70) among eight columns at 10, 30, 10, 7.5,
                        ' 7.5, 10, 10 and 15 percent (a total of 100), plus a fixed 70 for the
                        ' date.
                        oBuyNo.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)

                        oBuyDate.Width = 70

                        oMaterialNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.3)
                        With oBuyQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        oUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.075)

                        With oSymbol
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.075)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With oBuyCost
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With


                        With oBuyDiscountSum
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        oBuyNote.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.15)
                End Select


                ' This Add order fixes the column indices that sbrTransferToVariable reads, so
                ' inserting, removing or reordering a column means changing those indices too.
                .Add(oBuyID)
                .Add(oMaterialID)
                .Add(oBuyNo)
                .Add(oBuyDate)
                .Add(oMaterialNameNo)
                .Add(oBuyQuantity)
                .Add(oUnitSign)
                .Add(oSymbol)
                .Add(oBuyCost)
                .Add(oBuyFee)
                .Add(oBuyCharge)
                .Add(oBuyTax)
                .Add(oBuyGST)

                .Add(oBuyExtended)
                .Add(oBuyDiscountSum)
                .Add(oPaymentMode)

                .Add(oBuyNote)
                .Add(oShipToStock)

                .Add(oBuyPaymentDone)
                .Add(oIntangibleItem)

            End With

            ' Widths are computed from the control width at the moment ShowColumn is set; nothing
            ' shown here recomputes them after a resize.
            TableStyles.Add(oMyGridTableStyle)
        End Set
    End Property

#End Region

#End Region

End Class
