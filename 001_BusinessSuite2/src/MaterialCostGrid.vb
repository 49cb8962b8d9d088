' Loads rows from the vMaterial_Cost_Warehouse view into this grid, lets callers narrow them with
' server-side filters and client-side view filters, and copies the selected row into public
' fields. The Find… and SortBy setters only store SQL fragments, and LoadMaterialCost joins them
' into one SELECT, fills the shared DataSet and binds a fresh DataView. The ViewBy… setters then
' filter that view in memory without another query. ShowColumn builds the table style whose column
' order TransferToVariable relies on when it reads cells by index. So ShowColumn and a load must
' come before TransferToVariable returns anything but defaults.
Imports System.Data.SqlClient

Partial Public Class MaterialCostGrid

#Region "Variable"
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' iRowCount is the table's row count from the last successful fill. iRowIndex is the grid row
    ''' last read by TransferToVariable, or a negative value when no row was current.
    ''' </summary>
    Private iRowCount As Int32, iRowIndex As Int32

    ''' <summary>
    ''' Reads False only while LoadMaterialCost runs the fill. Errors are caught inside the fill, so
    ''' the flag always returns to True.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True           'Only when Loaddataset set is False
    Private bDesign As Boolean
    Private sEagleControlString As String

    ''' <summary>
    ''' Replaced by a new view on every load, so a row filter set before a load does not carry over
    ''' to the new view.
    ''' </summary>
    Private dvMaterialCost As New DataView
    ''' <summary>
    ''' The same DataSet instance is kept for the control's lifetime and is handed out by the
    ''' DataSet property. Each load clears it and refills it.
    ''' </summary>
    Private dsMaterialCost As New DataSet
    ''' <summary>
    ''' Subtracted from the control width before the remaining width is shared among visible columns
    ''' in ShowColumn.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Output fields written only by TransferToVariable. They are reset to defaults first, then
    ''' overwritten from the current row when one exists.
    ''' </summary>
    Public piMaterialID As Integer
    Public piSupplierID As Integer
    Public piCostID As Integer
    Public piQuoteID As Integer
    Public piEmployeeID As Integer
    Public piCategoryID As Integer
    Public piCurrencyID As Integer
    Public piShipIn As Integer
    Public piOrganizationID As Integer
    Public piPaymentID As Integer
    Public piShipID As Integer

    Public psCompanyNameBranch As String
    Public psMaterialNameNo As String
    Public psQuoteNo As String
    Public psUnitSign As String
    Public psSymbol As String
    Public ptQuoteRemark As String
    Public ptCostNote As String

    Public pyQuoteDate As Date
    Public pyQuoteWETill As Date

    Public pdMaterialMOQ As Decimal
    Public pmCost As Decimal
    Public pmMaterialFee As Decimal
    Public pcMaterialCharge As Decimal
    Public pcMaterialTolerance As Decimal
    Public pcQuoteTax As Decimal
    Public pcQuoteGST As Decimal
    Public pdMaterialStock As Decimal

    Public pbDisconMaterial As Boolean
    Public pbIntangibleItem As Boolean

    Private _FindOrLastCost As Boolean = False

    ''' <summary>
    ''' Each fs string is one WHERE fragment. All but fsFindMaterialID begin with " AND ", so
    ''' fsFindMaterialID must stay first and never be empty. A fragment never set is Nothing, which
    ''' VB concatenates as an empty string.
    ''' </summary>
    Private fsFindMaterialID As String
    Private fsFindFieldID As String
    Private fsFindSupplierID As String
    Private fsFindQuoteID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindPaymentID As String
    Private fsFindShipID As String
    Private fsFindDisconMaterial As String
    Private fsFindQuoteExpired As String
    Private fsFindQuoteAsAt As String
    Private fsFindQuotePeriod As String

    ''' <summary>
    ''' Last values passed to the three quote-date setters. The default Date value means "unset",
    ''' and each setter uses the other two to complete or reset the period.
    ''' </summary>
    Private _FindByQuoteDate As Date
    Private _FindFromQuoteDate As Date
    Private _FindTillQuoteDate As Date

    ''' <summary>
    ''' Client-side DataView row filter parts. The category part always holds a full expression, so
    ''' the name part, which starts with " AND", can be appended to it.
    ''' </summary>
    Private vsFilterCategoryID As String
    Private vsFilterMaterialNameNo As String
    ''' <summary>
    ''' ORDER BY text for the next load. It is set by SortBy and defaults to CostID.
    ''' </summary>
    Private osSortMaterialCost As String
    Private _SortBy As MaterialCostGrid.eSortOrder
    Private GridStyle As String
    Private csColumn As String
    ''' <summary>
    ''' Last grid style chosen through ShowColumn. It decides which columns get a non-zero width.
    ''' </summary>
    Private _ShowColumn As eGridStyle
#End Region

    ''' <summary>
    ''' Sets the defaults that make the first load valid: every material above zero, sorted by
    ''' CostID, and a category filter that matches every non-negative category.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        fsFindMaterialID = " MaterialID >0 "
        osSortMaterialCost = " CostID "
        vsFilterCategoryID = "CategoryID >=0 "
    End Sub

#Region "Method"
    ''' <summary>
    ''' Runs the query with the current filters and sort, and holds NotLoadDataSet at False for the
    ''' duration.
    ''' </summary>
    Public Sub LoadMaterialCost()
        _NotLoadDataSet = False
        sbrFillMaterialCostGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the public p… fields, or leaves them at their defaults
    ''' when no valid row is current.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub
#End Region

#Region "Property"
    'Read Only
    Public Enum eDesign
        No
        Yes
    End Enum
    ''' <summary>
    ''' Tri-state for the Find setters that take it. None removes that filter, while Yes and No
    ''' select one side.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    ''' <summary>
    ''' Each value chooses which columns are widened, and how, in ShowColumn. CostHistory_Auto also
    ''' turns off header sorting.
    ''' </summary>
    Public Enum eGridStyle
        Quotation_Auto
        CostQuery_Auto
        CostHistory_Auto
        MaterialCost_Auto
    End Enum

    ''' <summary>
    ''' Mapped one-to-one to ORDER BY text in SortBy. A new sort takes effect only at the next load.
    ''' </summary>
    Public Enum eSortOrder
        CostID
        CostID_Desc
        MaterialID
        MaterialID_Desc
        MaterialNameNo
        MaterialNameNo_Desc
        QuoteDate
        QuoteDate_DESC
    End Enum
    ''' <summary>
    ''' Counts the rows in the filled table, so a ViewBy filter that hides rows does not change it.
    ''' </summary>
    Public ReadOnly Property RowCount() As Int32
        Get
            Return iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Only refreshed by TransferToVariable, so it can lag behind the grid's actual current row.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Int32
        Get
            Return iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' Returns the live DataSet. Its contents change in place on every load.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsMaterialCost
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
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
#End Region

#Region " PROCEDURE"

    ''' <summary>
    ''' Builds the connection string, composes the SELECT from the stored fragments, refills the
    ''' DataSet and rebinds the grid to a new view. The view is not the only thing replaced: the
    ''' DataSource is cleared first, so if the fill fails the grid is left unbound. In that case the
    ''' error is shown in a message box and not rethrown.
    ''' </summary>
    Private Sub sbrFillMaterialCostGrid()

        ' Three login modes: an empty user ID uses Windows integrated security, LOCAL_ADMIN uses
        ' the sa account with SA_PASSWORD, and anything else uses the stored user ID and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        ' The connection is not opened here. Fill opens and closes it itself, and the Finally
        ' block closes it again if Fill left it open.
        Dim EagleControlConnection As New SqlConnection(sEagleControlString)
        Dim CommandText As String

        Try
            ' Example: with the defaults plus FindBySupplierID = 5 and SortBy = QuoteDate_DESC,
            ' the text reads "WHERE  MaterialID >0  AND SupplierID = 5  ORDER BY   QuoteDate DESC
            ' ".
            CommandText = "SELECT * FROM vMaterial_Cost_Warehouse WHERE " & fsFindMaterialID & fsFindFieldID & fsFindSupplierID & fsFindQuoteID & fsFindORGANIZATION_ID & fsFindPaymentID & fsFindShipID & fsFindDisconMaterial & fsFindQuoteExpired _
                & fsFindQuoteAsAt & fsFindQuotePeriod _
                & " ORDER BY " & osSortMaterialCost

            Dim MaterialCostAdapter As New SqlClient.SqlDataAdapter(CommandText, EagleControlConnection)
            ' Unbinding before Clear keeps the grid from reacting to rows vanishing from the table
            ' it still shows.
            Me.DataSource = Nothing
            dsMaterialCost.Clear()

            ' The table name must match the MappingName set in ShowColumn, or the custom column
            ' styles will not apply to this table.
            MaterialCostAdapter.Fill(dsMaterialCost, "dtMaterial_Cost_Warehouse")
            iRowCount = dsMaterialCost.Tables("dtMaterial_Cost_Warehouse").Rows.Count

            ' The new view starts with an empty RowFilter. The stored ViewBy parts stay as they
            ' are, so the next ViewBy call sees a difference and applies them again.
            dvMaterialCost = New DataView(dsMaterialCost.Tables("dtMaterial_Cost_Warehouse"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvMaterialCost.AllowNew = False

            ' Rebinding after the view is fully set up means the grid only ever sees the finished,
            ' read-only view.
            Me.DataSource = dvMaterialCost

        Catch ExceptionObject As Exception
            ' The exception is swallowed after the message. RowCount keeps its previous value when
            ' Fill itself failed.
            MsgBox(ExceptionObject.Message)
        Finally
            EagleControlConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Resets every output field, then reads the current row by column position, so indices 0–30
    ''' must follow the order columns are added in ShowColumn.
    ''' </summary>
    Private Sub sbrTransferToVariable()

        ' CurrentRowIndex is negative when the grid has no current row. In that case only the
        ' defaults below remain.
        iRowIndex = Me.CurrentRowIndex

        ' The ID defaults mirror the filter conventions: 0 for material, supplier, category,
        ' quote, cost and employee, and -1 for currency, payment, ship and organisation.
        piMaterialID = 0
        piSupplierID = 0
        piCategoryID = 0
        piCurrencyID = -1
        piQuoteID = 0
        piCostID = 0
        piPaymentID = -1
        piShipID = -1
        piEmployeeID = 0
        piOrganizationID = -1

        psCompanyNameBranch = ""
        psQuoteNo = ""

        pyQuoteDate = Today
        ' With no row read, the quote runs from today to the same far-future end date that
        ' FindFromQuoteDate uses for an open-ended period.
        pyQuoteWETill = #12/31/2078#

        psMaterialNameNo = ""
        psSymbol = ""

        pmCost = 0
        pmMaterialFee = 0
        pcMaterialCharge = 0
        pcQuoteTax = 0
        pcQuoteGST = 0
        ' A minimum order quantity of 1, not 0, is the default when no row is selected.
        pdMaterialMOQ = 1
        pcMaterialTolerance = 0
        pdMaterialStock = 0
        psUnitSign = ""
        piShipIn = 0

        ptQuoteRemark = ""
        ptCostNote = ""

        pbDisconMaterial = False
        pbIntangibleItem = False

        ' A DBNull in the first column, MaterialID, is treated like no selection, so the defaults
        ' stay in place.
        If iRowIndex >= 0 Then
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Dim GridStyle As MaterialCostGrid.eGridStyle
                GridStyle = _ShowColumn
                ' Each CType throws on DBNull. Only MaterialStock, column 23, is checked for null,
                ' so every other column must have a value in the view.
                piMaterialID = CType(Me.Item(iRowIndex, 0), Integer)
                piSupplierID = CType(Me.Item(iRowIndex, 1), Integer)
                piCategoryID = CType(Me.Item(iRowIndex, 2), Integer)
                piCurrencyID = CType(Me.Item(iRowIndex, 3), Integer)
                piQuoteID = CType(Me.Item(iRowIndex, 4), Integer)
                piCostID = CType(Me.Item(iRowIndex, 5), Integer)
                piPaymentID = CType(Me.Item(iRowIndex, 6), Integer)
                piShipID = CType(Me.Item(iRowIndex, 7), Integer)
                piEmployeeID = CType(Me.Item(iRowIndex, 8), Integer)
                piOrganizationID = CType(Me.Item(iRowIndex, 9), Integer)

                psCompanyNameBranch = CType(Me.Item(iRowIndex, 10), String)
                psQuoteNo = CType(Me.Item(iRowIndex, 11), String)

                pyQuoteDate = CType(Me.Item(iRowIndex, 12), Date)
                pyQuoteWETill = CType(Me.Item(iRowIndex, 13), Date)

                psMaterialNameNo = CType(Me.Item(iRowIndex, 14), String)
                psSymbol = CType(Me.Item(iRowIndex, 15), String)

                pmCost = CType(Me.Item(iRowIndex, 16), Decimal)
                pmMaterialFee = CType(Me.Item(iRowIndex, 17), Decimal)
                pcMaterialCharge = CType(Me.Item(iRowIndex, 18), Decimal)
                pcQuoteTax = CType(Me.Item(iRowIndex, 19), Decimal)
                pcQuoteGST = CType(Me.Item(iRowIndex, 20), Decimal)
                pdMaterialMOQ = CType(Me.Item(iRowIndex, 21), Decimal)
                pcMaterialTolerance = CType(Me.Item(iRowIndex, 22), Decimal)
                ' Stock is the one column allowed to be null. It becomes 0 here, while ShowColumn
                ' displays it as "-".
                If IsDBNull(Me.Item(iRowIndex, 23)) Then
                    pdMaterialStock = 0
                Else
                    pdMaterialStock = CType(Me.Item(iRowIndex, 23), Decimal)
                End If

                psUnitSign = CType(Me.Item(iRowIndex, 24), String)
                piShipIn = CType(Me.Item(iRowIndex, 25), Integer)

                ptQuoteRemark = CType(Me.Item(iRowIndex, 26), String)
                ptCostNote = CType(Me.Item(iRowIndex, 27), String)

                ' Index 28 is ItemBarCode, which has no output field. The two Boolean columns
                ' therefore sit at 29 and 30.
                pbDisconMaterial = CType(Me.Item(iRowIndex, 29), Boolean)
                pbIntangibleItem = CType(Me.Item(iRowIndex, 30), Boolean)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the combined category and name filter to the current view. It skips rebinding when
    ''' that exact filter is already in place on the bound view.
    ''' </summary>
    Private Sub sbrViewMaterialCost()

        ' After a reload the new view has an empty RowFilter, so this test fails and the filter is
        ' applied again.
        If dvMaterialCost.RowFilter = vsFilterCategoryID & vsFilterMaterialNameNo AndAlso Me.DataSource Is dvMaterialCost Then Exit Sub
        ' Unbinding while the filter changes means the grid rebinds once to the filtered rows.
        Me.DataSource = Nothing
        dvMaterialCost.RowFilter = vsFilterCategoryID & vsFilterMaterialNameNo
        Me.DataSource = dvMaterialCost

    End Sub
#End Region

#Region "Function"
    Public WriteOnly Property FindOrLastCost() As Boolean

        Set(ByVal Value As Boolean)
            _FindOrLastCost = value
        End Set
    End Property

    ''' <summary>
    ''' 0 selects all real materials (&gt; 0), -2 only MaterialID 0, and -3 both. Any other value,
    ''' negatives such as -1 included, becomes an exact match.
    ''' </summary>
    Public WriteOnly Property FindByMaterialID() As Integer

        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindMaterialID = " MaterialID > 0 "
                Case -2
                    fsFindMaterialID = " MaterialID =0 "
                Case -3
                    fsFindMaterialID = " MaterialID >= 0 "
                Case Else
                    fsFindMaterialID = " MaterialID = " & Value
            End Select
        End Set

    End Property

    ''' <summary>
    ''' For FieldID, SupplierID and QuoteID: 0 removes the filter, -2 matches 0, -3 matches any
    ''' positive ID, and other values match exactly.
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

    Public WriteOnly Property FindBySupplierID() As Integer

        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindSupplierID = ""
                Case -2
                    fsFindSupplierID = " AND SupplierID =0 "
                Case -3
                    fsFindSupplierID = " AND SupplierID >0 "
                Case Else
                    fsFindSupplierID = " AND SupplierID = " & Value
            End Select
        End Set

    End Property

    Public WriteOnly Property FindByQuoteID() As Integer

        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindQuoteID = ""
                Case -2
                    fsFindQuoteID = " AND QuoteID =0 "
                Case -3
                    fsFindQuoteID = " AND QuoteID >0 "
                Case Else
                    fsFindQuoteID = " AND QuoteID = " & Value
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Unlike the setters above, 0 here is an exact match on ID 0, and -2 removes the filter. The
    ''' Case Else branch gives the same exact match for other negatives such as -1.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer

        Set(ByVal Value As Integer)
            Select Case Value
                ' Case order matters: ">= 0" is tested first, so a value of 0 never reaches the
                ' no-filter branch.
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
    ''' DisconMaterial is compared with 1 and 0 as a bit column. None, or any other value, drops the
    ''' condition.
    ''' </summary>
    Public WriteOnly Property FindByDisconMaterial() As eBoolean

        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindDisconMaterial = " AND DisconMaterial = 0 "
                Case eBoolean.Yes
                    fsFindDisconMaterial = " AND DisconMaterial = 1 "
                Case Else
                    fsFindDisconMaterial = ""
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Compares QuoteWETill with today's date. Yes keeps quotes whose end date has passed, and No
    ''' keeps those still in effect today.
    ''' </summary>
    Public WriteOnly Property FindByQuoteExpired() As eBoolean

        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.Yes
                    ' The date is written into the text when the property is set, not at load
                    ' time, so a later load on another day still uses the day it was set.
                    fsFindQuoteExpired = " AND QuoteWETill <'" & Today.ToString("yyy-MM-dd") & "' "
                Case eBoolean.No
                    fsFindQuoteExpired = " AND QuoteWETill >='" & Today.ToString("yyy-MM-dd") & "' "
                Case Else
                    fsFindQuoteExpired = ""
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Keeps quotes in effect on the given day, that is, quotes that started on or before it and
    ''' end on or after it.
    ''' </summary>
    Public WriteOnly Property FindByQuoteAsAt() As Date

        Set(ByVal Value As Date)
            ' The default Date value clears this filter. Only the date part of other values is
            ' used.
            If Value <> #12:00:00 AM# Then
                fsFindQuoteAsAt = " AND (QuoteDate <= '" & Value.Date.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & Value.Date.ToString("yyy-MM-dd") & "') "
            Else
                fsFindQuoteAsAt = ""
            End If
        End Set

    End Property

    ''' <summary>
    ''' The three quote-date setters share fsFindQuotePeriod, so the last one set decides the period
    ''' filter. This one asks for a single exact QuoteDate.
    ''' </summary>
    Public WriteOnly Property FindByQuoteDate() As Date

        Set(ByVal Value As Date)
            _FindByQuoteDate = Value
            If Value <> #12:00:00 AM# Then
                fsFindQuotePeriod = " AND QuoteDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindQuotePeriod = ""
            End If

            ' Clearing the range ends means a later From or Till call starts a new range instead
            ' of reusing old ends.
            _FindFromQuoteDate = #12:00:00 AM#          'Reset Back to Last Period
            _FindTillQuoteDate = #12:00:00 AM#          'Reset Back to Last Period
        End Set

    End Property
    ''' <summary>
    ''' Sets the range start and fills in the end when needed. An unset end becomes the far-future
    ''' date, and an end earlier than the start is pulled up to the start, giving a one-day range.
    ''' </summary>
    Public WriteOnly Property FindFromQuoteDate() As Date

        Set(ByVal Value As Date)
            _FindFromQuoteDate = Value
            If Value <> #12:00:00 AM# Then
                ' Example: Till is day 10, then From is set to day 15. Till is not unset, so it
                ' becomes day 15 and the range is day 15 to day 15.
                If _FindTillQuoteDate < _FindFromQuoteDate Then
                    If _FindTillQuoteDate = #12:00:00 AM# Then
                        _FindTillQuoteDate = #12/31/2078#
                    Else
                        _FindTillQuoteDate = _FindFromQuoteDate
                    End If
                End If
                fsFindQuotePeriod = " AND QuoteDate BETWEEN '" & _FindFromQuoteDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillQuoteDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindQuotePeriod = ""
            End If

            _FindByQuoteDate = #12:00:00 AM#          'Reset Back to Last Period

        End Set
    End Property

    ''' <summary>
    ''' Sets the range end and fixes the start to match. An unset start becomes the earliest date
    ''' the code allows, and a start after the end is pulled down to the end.
    ''' </summary>
    Public WriteOnly Property FindTillQuoteDate() As Date

        Set(ByVal Value As Date)
            _FindTillQuoteDate = Value
            If Value <> #12:00:00 AM# Then
                ' Example: with no start set, Till = day D yields "QuoteDate BETWEEN <earliest
                ' date> AND D", which means everything up to D.
                If _FindFromQuoteDate = #12:00:00 AM# Then
                    _FindFromQuoteDate = #1/1/1920#                         'set to earliest date
                ElseIf _FindFromQuoteDate > _FindTillQuoteDate Then
                    _FindFromQuoteDate = _FindTillQuoteDate
                End If
                fsFindQuotePeriod = " AND QuoteDate BETWEEN '" & _FindFromQuoteDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillQuoteDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindQuotePeriod = ""
            End If

            _FindByQuoteDate = #12:00:00 AM#          'Reset Back to Last Period

        End Set

    End Property

    ''' <summary>
    ''' Filters the loaded rows in memory, with no new query. Any value of 0 or below shows every
    ''' category that is not negative.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer

        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If

            sbrViewMaterialCost()
        End Set

    End Property

    ''' <summary>
    ''' Filters the loaded rows by a substring of MaterialNameNo, in memory. An empty string removes
    ''' this part of the filter.
    ''' </summary>
    Public WriteOnly Property ViewByMaterialNameNo() As String

        Set(ByVal Value As String)

            If Value <> "" Then
                ' Single quotes are doubled, and [, ], * and % are each wrapped in brackets, so
                ' they match as literal characters. Example: "50%" becomes "MaterialNameNo LIKE
                ' '%50[%]%'".
                vsFilterMaterialNameNo = " AND MaterialNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterMaterialNameNo = ""

            End If
            sbrViewMaterialCost()
        End Set

    End Property

    ''' <summary>
    ''' Only stores the ORDER BY text. The grid is not reordered until the next LoadMaterialCost.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value

                Case eSortOrder.CostID
                    osSortMaterialCost = " CostID "
                Case eSortOrder.CostID_Desc
                    osSortMaterialCost = " CostID DESC "
                Case eSortOrder.MaterialID
                    osSortMaterialCost = " MaterialID "
                Case eSortOrder.MaterialID_Desc
                    osSortMaterialCost = " MaterialID DESC "
                Case eSortOrder.MaterialNameNo
                    osSortMaterialCost = " MaterialNameNo  "
                Case eSortOrder.MaterialNameNo_Desc
                    osSortMaterialCost = " MaterialNameNo DESC "
                Case eSortOrder.QuoteDate
                    osSortMaterialCost = "  QuoteDate "
                Case eSortOrder.QuoteDate_DESC
                    osSortMaterialCost = "  QuoteDate DESC "
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the single table style on each set. Widths are computed from the control's current
    ''' Width, so they are not recalculated on resize unless this is set again.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get

        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' Every column starts at Width 0, which hides it. The chosen style then widens only
            ' the columns it shows, and the rest stay in the style so cell indices keep their
            ' positions.
            Dim TableGridStyle As New DataGridTableStyle
            Dim cBit As New DataGridBoolColumn
            Dim cCostID, cQuoteID, cCategoryID, cMaterialID, cSupplierID, cCurrencyID, cEmployeeID As New DataGridTextBoxColumn
            Dim cOrganizationID, cPaymentID, cShipID, cSymbol As New DataGridTextBoxColumn
            Dim cQuoteNo, cQuoteDate, cQuoteWETill, cSupplierCode, cCompanyNameBranch, cMaterialNameNo, cItemBarCode As New DataGridTextBoxColumn
            Dim cPaymentMode, cShipMethod, cShipIn, cQuoteRemark, cCostNote As New DataGridTextBoxColumn
            Dim cCost, cMaterialFee, cMaterialCharge, cCurrencyName As New DataGridTextBoxColumn
            Dim cMaterialMOQ, cMaterialStock, cUnitSign, cMaterialTolerance, cQuoteTax, cQuoteGST As New DataGridTextBoxColumn
            Dim cbBit As New DataGridBoolColumn
            ' Clearing first keeps exactly one style mapped to the table.
            TableStyles.Clear()

            With TableGridStyle
                ' Must equal the table name used in the Fill call, or the grid ignores this style.
                .MappingName = "dtMaterial_Cost_Warehouse"
                .AlternatingBackColor = Color.WhiteSmoke            'OK
                ' Header-click sorting stays enabled for every style except cost history.
                If _ShowColumn = eGridStyle.CostHistory_Auto Then
                    .AllowSorting = False                           'No Sorting 
                End If
            End With

            With cCostID
                .MappingName = "CostID"                'OK
                .HeaderText = "CosID"
                .Width = 0
            End With

            With cQuoteID
                .MappingName = "QuoteID"                'OK
                .HeaderText = "QuoID"
                .Width = 0
            End With

            With cCategoryID
                .MappingName = "CategoryID"                'OK
                .HeaderText = "CatID"
                .Width = 0
            End With

            With cMaterialID
                .MappingName = "MaterialID"                'OK
                .HeaderText = "MatID"
                .Width = 0
            End With

            With cSupplierID
                .MappingName = "SupplierID"                'OK
                .HeaderText = "SupID"
                .Width = 0
            End With

            With cCurrencyID
                .MappingName = "CurrencyID"                'OK
                .HeaderText = "CurID"
                .Width = 0
            End With

            With cEmployeeID
                .MappingName = "EmployeeID"                'OK
                .HeaderText = "EmpID"
                .Width = 0
            End With

            With cOrganizationID
                .MappingName = "OrganizationID"                            'OK
                .HeaderText = "OrgID"
                .Width = 0
            End With

            With cPaymentID
                .MappingName = "PaymentID"                             'OK
                .HeaderText = "PayID"
                .Width = 0
            End With

            With cShipID
                .MappingName = "ShipID"                             'OK
                .HeaderText = "ShpID"
                .Width = 0
            End With

            With cSymbol
                .MappingName = "Symbol"                'OK
                .HeaderText = "Sym"
                .Width = 0
            End With

            With cCost
                .MappingName = "Cost"                   'OK
                .HeaderText = "Cost"
                .Format = mdiBusinessSuite2.FORMAT_UNIT_COST
                .Width = 0
            End With

            With cMaterialCharge
                .MappingName = "MaterialCharge"                   'OK
                .HeaderText = "Chrg"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            With cMaterialFee
                .MappingName = "MaterialFee"                   'OK
                .HeaderText = "Fee"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            With cQuoteTax
                .MappingName = "QuoteTax"                   'OK
                .HeaderText = "Duty"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            With cQuoteGST
                .MappingName = "QuoteGST"               'OK
                .HeaderText = "VAT"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            With cMaterialMOQ
                .MappingName = "MaterialMOQ"                      'OK
                .HeaderText = "MOQ"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With

            With cMaterialTolerance
                .MappingName = "MaterialTolerance"                          'OK
                .HeaderText = "Tol"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            With cCurrencyName
                .MappingName = "CurrencyName"               'OK
                .HeaderText = "Currency"
                .Width = 0
            End With

            With cQuoteNo
                .MappingName = "QuoteNo"
                .HeaderText = "Quote No"
                .Width = 0
            End With

            With cQuoteDate
                .MappingName = "QuoteDate"                                  'OK
                .HeaderText = "Quo Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            With cQuoteWETill
                .MappingName = "QuoteWETill"                               'OK
                .HeaderText = "Eff. Till"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            With cSupplierCode
                .MappingName = "SupplierCode"                  'OK
                .HeaderText = "Code"
                .Width = 0
            End With

            With cCompanyNameBranch
                .MappingName = "CompanyNameBranch"                 'OK
                .HeaderText = "Company"
                .Width = 0
            End With

            With cMaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With

            With cItemBarCode
                .MappingName = "ItemBarCode"                    'OK
                .HeaderText = "Bar Code"
                .Width = 0
            End With

            With cPaymentMode
                .MappingName = "PaymentMode"                               'OK
                .HeaderText = "Payment Mode"
                .Width = 0
            End With

            With cShipMethod
                .MappingName = "ShipMethod"                               'OK
                .HeaderText = "Ship Method"
                .Width = 0
            End With

            With cShipIn
                .MappingName = "ShipIn"                               'OK
                .HeaderText = "Ship In"
                .Width = 0
            End With

            With cMaterialStock
                .MappingName = "MaterialStock"                   'OK
                .HeaderText = "Stock"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
                ' Null stock shows as "-". TransferToVariable reads the same null as 0.
                .NullText = "-"
            End With

            With cUnitSign
                .MappingName = "UnitSign"                   'OK
                .HeaderText = "Unit"
                .Width = 0
            End With

            With cQuoteRemark
                .MappingName = "QuoteRemark"                              'OK
                .HeaderText = "Remark"
                .Width = 0
            End With

            With cCostNote
                .MappingName = "CostNote"                              'OK
                .HeaderText = "Note"
                .Width = 0
            End With

            With cBit
                .MappingName = "DisconMaterial"                              'OK
                .HeaderText = "Discon"
                .Width = 0
            End With

            With cbBit
                .MappingName = "IntangibleItem"                              'OK
                .HeaderText = "Intang"
                .Width = 0
            End With

            ' In each case, fixed-width columns are taken from the width first and fractions of
            ' the rest are handed out. Fractions that do not add up to 1 leave some width unused.
            With TableGridStyle.GridColumnStyles
                Select Case _ShowColumn
                    Case MaterialCostGrid.eGridStyle.Quotation_Auto
                        ' Example with Width 657: 657 − 57 − 40 = 560, so the name gets 308, Cost
                        ' 84, and Fee, Charge and MOQ 56 each. The intangible flag gets a fixed
                        ' 40.
                        cMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 40) * 0.55
                        With cCost
                            .Width = (Me.Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialFee
                            .Width = (Me.Width - iRowHeaderWidth - 40) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialCharge
                            .Width = (Me.Width - iRowHeaderWidth - 40) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialMOQ
                            .Width = (Me.Width - iRowHeaderWidth - 40) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cbBit
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    Case MaterialCostGrid.eGridStyle.CostQuery_Auto
                        ' Two different reserves are used here. Example with Width 800: the quote
                        ' number gets (800 − 57 − 145) × 0.125 = 74.75, and Cost gets (800 − 57 −
                        ' 105) × 0.125 = 79.75, each rounded when stored as an integer.
                        cQuoteNo.Width = (Me.Width - iRowHeaderWidth - 145) * 0.125
                        cQuoteDate.Width = 65
                        cMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 145) * 0.325
                        With cSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cCost
                            .Width = (Me.Width - iRowHeaderWidth - 105) * 0.125
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialFee
                            .Width = (Me.Width - iRowHeaderWidth - 105) * 0.075
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialCharge
                            .Width = (Me.Width - iRowHeaderWidth - 105) * 0.075
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialMOQ
                            .Width = (Me.Width - iRowHeaderWidth - 105) * 0.075
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialTolerance
                            .Width = (Me.Width - iRowHeaderWidth - 105) * 0.075
                            .Alignment = HorizontalAlignment.Right
                        End With

                        cUnitSign.Width = (Me.Width - iRowHeaderWidth - 105) * 0.075

                        With cShipIn
                            .Width = (Me.Width - iRowHeaderWidth - 105) * 0.05
                            .Alignment = HorizontalAlignment.Right
                        End With

                    Case MaterialCostGrid.eGridStyle.CostHistory_Auto

                        ' History shows no material name. The quote number, effective-till date
                        ' and cost figures share the full width after the row header.
                        cQuoteNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.3
                        cQuoteWETill.Width = (Me.Width - iRowHeaderWidth - 0) * 0.15
                        With cCost
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialFee
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialCharge
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialMOQ
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialTolerance
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                    ' Name and cost take 70% of the width after the row header, and quote number
                    ' and stock share the remaining 30%.
                    Case MaterialCostGrid.eGridStyle.MaterialCost_Auto
                        cQuoteNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.2
                        cMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.5
                        With cCost
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cMaterialStock
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                End Select

                ' This Add order fixes the column indices read in sbrTransferToVariable:
                ' MaterialID is 0, CostNote 27, ItemBarCode 28, and the two Boolean columns 29 and
                ' 30. Reordering these breaks that method.
                .Add(cMaterialID)
                .Add(cSupplierID)
                .Add(cCategoryID)
                .Add(cCurrencyID)
                .Add(cQuoteID)
                .Add(cCostID)
                .Add(cPaymentID)
                .Add(cShipID)
                .Add(cEmployeeID)
                .Add(cOrganizationID)
                .Add(cCompanyNameBranch)
                .Add(cQuoteNo)
                .Add(cQuoteDate)
                .Add(cQuoteWETill)
                .Add(cMaterialNameNo)
                .Add(cSymbol)
                .Add(cCost)
                .Add(cMaterialFee)
                .Add(cMaterialCharge)
                .Add(cQuoteTax)
                .Add(cQuoteGST)
                .Add(cMaterialMOQ)
                .Add(cMaterialTolerance)
                .Add(cMaterialStock)
                .Add(cUnitSign)
                .Add(cShipIn)
                .Add(cQuoteRemark)
                .Add(cCostNote)
                .Add(cItemBarCode)
                .Add(cBit)
                .Add(cbBit)

            End With

            ' The new style takes effect at once for the bound table. A table filled later picks
            ' it up through the MappingName.
            TableStyles.Add(TableGridStyle)

        End Set

    End Property
#End Region

End Class
