' Shows purchase-receipt discrepancy rows in a read-only data grid and exposes the selected row as
' public fields. Callers set the Find properties, each of which stores one SQL condition fragment,
' and SortBy; LoadReceiveDiscrepancy then joins those fragments into one SELECT on
' vReceiveDiscrepancy_PurchaseOrder and fills a DataSet table, which the grid shows through a
' DataView. The View properties narrow that loaded view with a RowFilter and send no query to the
' server. ShowColumn builds the column style that decides which columns are visible. Its column
' order is the one TransferToVariable relies on when it copies the current row into the p-prefixed
' fields.
Imports System.Data.SqlClient
Imports NebulaClassLibrary.clsNumeric
Imports BusinessSuite2.mdiBusinessSuite2

Public Class ReceiveDiscrepancyGrid

    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Row count of the last successful fill. It keeps its previous value when Fill throws, because
    ''' the catch skips the line that sets it.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Grid row last read by TransferToVariable. A negative value means the grid had no current
    ''' row, and in that case the public fields were reset.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' True at all times except while LoadReceiveDiscrepancy is running, so NotLoadDataSet reads
    ''' False only during a fill.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    ''' <summary>
    ''' View bound to the grid. Each successful load creates a new instance, so its RowFilter starts
    ''' empty after a load until a View property is set again.
    ''' </summary>
    Private dvReceiveDiscrepancy As New DataView
    ''' <summary>
    ''' Holds the table dtReceiveDiscrepancy_PurchaseOrder. The same DataSet object is kept across
    ''' loads, and only its rows are cleared before each fill.
    ''' </summary>
    Private dsReceiveDiscrepancy As New DataSet
    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Public fields filled from the current grid row by TransferToVariable. They are set to zero,
    ''' empty or False when there is no current row or when the row's first cell is DBNull.
    ''' </summary>
    Public piReceiveID As Integer
    Public piReceiveInstID As Integer
    Public piDiscrepancyInstID As Integer
    Public piReturnInstID As Integer
    Public piDisposeInstID As Integer
    Public piReplaceInstID As Integer
    Public piPurchaseID As Integer
    Public piPurchaseInstID As Integer
    Public piSupplierID As Integer

    Public piMaterialID As Integer

    Public psPurchaseNo As String
    Public psDiscrepancyNo As String
    Public psReturnNo As String
    Public psDisposeNo As String
    Public psReplaceNo As String

    Public psCompanyNameBranch As String

    Public psMaterialNameNo As String
    Public psUnitSign As String

    Public ptReceiveNote As String
    Public pcPurchaseCharge As Decimal
    Public pcPurchaseDiscount As Decimal
    Public pcQuoteTax As Decimal
    Public pcQuoteGST As Decimal

    Public pmReceiveDiscountSum As Decimal

    Public pmPurchaseCost As Decimal
    Public pmPurchaseFee As Decimal
    Public pmPurchaseSurcharge As Decimal

    Public pdReceiveQuantity As Decimal
    Public pbShipToStock As Boolean
    Public pbDiscrepancyClear As Boolean
    Public pbBillDone As Boolean
    Public pbBillAfterInstClear As Boolean
    Public pbToDebit As Boolean
    Public pbToReturn As Boolean
    Public pbToReplace As Boolean
    Public pbToDispose As Boolean

    ''' <summary>
    ''' Each fsFind field holds one WHERE fragment. Every fragment except fsFindDiscrepancyInstID
    ''' starts with AND, so that first fragment must never be empty. A field that was never set is
    ''' Nothing, and the &amp; operator joins it as an empty string, so it adds no condition.
    ''' </summary>
    Private fsFindDiscrepancyInstID As String
    Private fsFindReceiveInstID As String
    Private fsFindReturnInstID As String
    Private fsFindDisposeInstID As String
    Private fsFindReplaceInstID As String
    Private fsFindDiscrepancyNo As String
    Private fsFindPurchaseNo As String
    Private fsFindPurchaseID As String
    Private fsFindSupplierID As String
    Private fsFindFieldID As String
    Private iFindFieldID As Integer
    Private fsFindMaterialID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindBillOrgID As String
    Private fsFindByDiscrepancyType As String
    Private fsFindBillDone As String
    Private fsFindDiscrepancyClear As String
    Private fsFindToDebit As String
    Private fsFindToReturn As String
    Private fsFindToReplace As String
    Private fsFindToDispose As String
    Private fsFindDiscrepancyPeriod As String
    ''' <summary>
    ''' Stored date bounds for each date kind. The default Date (#12:00:00 AM#) means unset. The
    ''' From and Till setters read the other bound to fill it in or clamp it.
    ''' </summary>
    Private _FindByDiscrepancyDate As Date
    Private _FindFromDiscrepancyDate As Date
    Private _FindTillDiscrepancyDate As Date
    Private fsFindReturnPeriod As String
    Private _FindByReturnDate As Date
    Private _FindFromReturnDate As Date
    Private _FindTillReturnDate As Date
    Private fsFindDisposePeriod As String
    Private _FindByDisposeDate As Date
    Private _FindFromDisposeDate As Date
    Private _FindTillDisposeDate As Date
    Private fsFindReplacePeriod As String
    Private _FindByReplaceDate As Date
    Private _FindFromReplaceDate As Date
    Private _FindTillReplaceDate As Date

    ''' <summary>
    ''' RowFilter fragments for the local view. Only vsFilterDiscrepancyInstID has no leading AND,
    ''' so it has to stay non-empty for the filter expression to parse.
    ''' </summary>
    Private vsFilterDiscrepancyInstID As String
    Private vsFilterReceiveInstID As String
    Private vsFilterPurchaseInstID As String
    Private vsFilterMaterialID As String

    ''' <summary>
    ''' ORDER BY text appended after the WHERE clause. SortBy keeps it in step with _SortBy.
    ''' </summary>
    Private osSortReceiveDiscrepancy As String
    Private _SortBy As eSortOrder


    Private GridStyle As String


    Private csColumn As String
    Private _ShowColumn As eGridStyle


    ''' <summary>
    ''' Sets the defaults that keep the SQL and the RowFilter well formed. The query starts with
    ''' DiscrepancyInstID &gt; 0, which selects every discrepancy. Rows are ordered by ReceiveID,
    ''' matching _SortBy's default value of eSortOrder.ReceiveID. The local filter starts with
    ''' DiscrepancyInstID &gt;0.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fsFindDiscrepancyInstID = " DiscrepancyInstID > 0 "
        osSortReceiveDiscrepancy = " ReceiveID "
        vsFilterDiscrepancyInstID = "DiscrepancyInstID >0 "
    End Sub

    ''' <summary>
    ''' Sets the loading flag around the fill so that NotLoadDataSet reads False only while the grid
    ''' is being refilled. Fill errors are caught inside the fill routine, so the flag is restored
    ''' after a failed load as well.
    ''' </summary>
    Public Sub LoadReceiveDiscrepancy()
        _NotLoadDataSet = False
        sbrFillReceiveDiscrepancyGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the public fields. Set ShowColumn first, because the cell
    ''' positions read here match the order in which ShowColumn adds its column styles.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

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

    ''' <summary>
    ''' Returns the DataSet field itself, so the caller works on the same rows the grid's view
    ''' shows.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsReceiveDiscrepancy
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' eDesign.No sets bDesign to False. Any other value sets it to True.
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


    ''' <summary>
    ''' Builds the connection string from global settings. An empty USER_ID selects Windows
    ''' integrated security. LOCAL_ADMIN logs in as sa with SA_PASSWORD. In all other cases USER_ID
    ''' and PASSWORD are used as SQL Server credentials.
    ''' </summary>
    Private Sub sbrFillReceiveDiscrepancyGrid()
        If USER_ID = "" Then
            sEagleControlString = "Server=" & SERVER_NAME & ";DataBase =" & DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=sa; Password=" & SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=" & USER_ID & "; Password=" & PASSWORD & "; "
        End If
        ' The connection is handed to the adapter closed, and SqlDataAdapter.Fill opens it for the
        ' fill and closes it again afterwards.
        Dim oEagleConnection As New SqlClient.SqlConnection(sEagleControlString)
        Dim oEagleAdapter As SqlClient.SqlDataAdapter
        Dim sEagleCommand As String
        ' Builds the query by plain concatenation in a fixed order. Fragments are joined with no
        ' separator, so each one carries its own leading space. Example: with the defaults and
        ' FindBySupplierID = 12, the text is SELECT * FROM vReceiveDiscrepancy_PurchaseOrder WHERE
        ' DiscrepancyInstID > 0 AND SupplierID = 12 ORDER BY ReceiveID, apart from extra spaces.
        ' All date periods and flag conditions are ANDed together, so a row must meet every
        ' condition that is set.
        sEagleCommand = "SELECT * FROM vReceiveDiscrepancy_PurchaseOrder WHERE " _
                        & fsFindDiscrepancyInstID _
                        & fsFindReceiveInstID _
                        & fsFindReturnInstID _
                        & fsFindDisposeInstID _
                        & fsFindReplaceInstID _
                        & fsFindDiscrepancyNo _
                        & fsFindPurchaseNo _
                        & fsFindPurchaseID _
                        & fsFindSupplierID _
                        & fsFindFieldID _
                        & fsFindMaterialID _
                        & fsFindORGANIZATION_ID _
                        & fsFindBillOrgID _
                        & fsFindByDiscrepancyType _
                        & fsFindBillDone _
                        & fsFindDiscrepancyClear _
                        & fsFindToDebit _
                        & fsFindToReturn _
                        & fsFindToReplace _
                        & fsFindToDispose _
                        & fsFindDiscrepancyPeriod _
                        & fsFindReturnPeriod _
                        & fsFindDisposePeriod _
                        & fsFindReplacePeriod _
                        & " ORDER BY " _
                        & osSortReceiveDiscrepancy
        oEagleAdapter = New SqlClient.SqlDataAdapter(sEagleCommand, oEagleConnection)
        ' FieldID is the only condition sent as a parameter. The name must match the @FieldID
        ' placeholder that FindByFieldID writes into fsFindFieldID, and the parameter is added
        ' only when that placeholder is present in the text.
        If fsFindFieldID <> "" Then oEagleAdapter.SelectCommand.Parameters.AddWithValue("@FieldID", iFindFieldID)
        ' Unbinds the grid before the table is emptied and refilled, so the grid does not track
        ' the rows being cleared and added.
        Me.DataSource = Nothing
        ' Clear removes the rows but keeps the table. Fill then loads the new result into the
        ' existing dtReceiveDiscrepancy_PurchaseOrder table instead of adding rows after the old
        ' ones.
        dsReceiveDiscrepancy.Clear()
        Try
            oEagleAdapter.Fill(dsReceiveDiscrepancy, "dtReceiveDiscrepancy_PurchaseOrder")
            ' Counted from the filled table before the view is rebuilt. Local filtering later does
            ' not change this count.
            iRowCount = dsReceiveDiscrepancy.Tables("dtReceiveDiscrepancy_PurchaseOrder").Rows.Count
            ' A new DataView drops any RowFilter set by the View properties. The next View
            ' property reapplies the combined filter, because the equality test in
            ' sbrViewReceiveDiscrepancy no longer matches.
            dvReceiveDiscrepancy = New DataView(dsReceiveDiscrepancy.Tables("dtReceiveDiscrepancy_PurchaseOrder"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvReceiveDiscrepancy.AllowNew = False
            Me.DataSource = dvReceiveDiscrepancy
        Catch excpErrorObject As Exception
            ' On failure only a message box is shown. The grid stays unbound with DataSource
            ' Nothing, and nothing is rethrown to the caller.
            MsgBox(excpErrorObject.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current row cell by cell by column position. Only cell 0 (DiscrepancyInstID) is
    ''' tested for DBNull before the other cells are cast. Positions 15 (ReceiveNo) and 20 (Symbol)
    ''' are not read, because no field receives them.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is negative when the grid has no current row, such as after a load that
        ' returned nothing. That case sends control to the reset branch at the end.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            If IsDBNull(Me.Item(iRowIndex, 0)) = False Then
                ' Indexes 0 to 37 follow the .Add order in ShowColumn. For example, 4 is
                ' ReceiveID, 18 is ReceiveQuantity and 37 is BillAfterInstClear. Reordering those
                ' Add calls changes which value lands in each field.
                Me.piDiscrepancyInstID = CType(Me.Item(iRowIndex, 0), Integer)
                Me.piReturnInstID = CType(Me.Item(iRowIndex, 1), Integer)
                Me.piDisposeInstID = CType(Me.Item(iRowIndex, 2), Integer)
                Me.piReplaceInstID = CType(Me.Item(iRowIndex, 3), Integer)
                Me.piReceiveID = CType(Me.Item(iRowIndex, 4), Integer)
                Me.piReceiveInstID = CType(Me.Item(iRowIndex, 5), Integer)
                Me.piPurchaseID = CType(Me.Item(iRowIndex, 6), Integer)
                Me.piPurchaseInstID = CType(Me.Item(iRowIndex, 7), Integer)
                Me.piSupplierID = CType(Me.Item(iRowIndex, 8), Integer)
                Me.piMaterialID = CType(Me.Item(iRowIndex, 9), Integer)
                Me.psCompanyNameBranch = CType(Me.Item(iRowIndex, 10), String)
                Me.psReplaceNo = CType(Me.Item(iRowIndex, 11), String)
                Me.psReturnNo = CType(Me.Item(iRowIndex, 12), String)
                Me.psDisposeNo = CType(Me.Item(iRowIndex, 13), String)
                Me.psDiscrepancyNo = CType(Me.Item(iRowIndex, 14), String)
                Me.psPurchaseNo = CType(Me.Item(iRowIndex, 16), String)
                Me.psMaterialNameNo = CType(Me.Item(iRowIndex, 17), String)
                Me.pdReceiveQuantity = CType(Me.Item(iRowIndex, 18), Decimal)
                Me.psUnitSign = CType(Me.Item(iRowIndex, 19), String)
                Me.pmReceiveDiscountSum = CType(Me.Item(iRowIndex, 21), Decimal)
                Me.pmPurchaseCost = CType(Me.Item(iRowIndex, 22), Decimal)
                Me.pmPurchaseFee = CType(Me.Item(iRowIndex, 23), Decimal)
                Me.pcPurchaseCharge = CType(Me.Item(iRowIndex, 24), Decimal)
                Me.pmPurchaseSurcharge = CType(Me.Item(iRowIndex, 25), Decimal)
                Me.pcPurchaseDiscount = CType(Me.Item(iRowIndex, 26), Decimal)
                Me.pcQuoteTax = CType(Me.Item(iRowIndex, 27), Decimal)
                Me.pcQuoteGST = CType(Me.Item(iRowIndex, 28), Decimal)
                Me.ptReceiveNote = CType(Me.Item(iRowIndex, 29), String)
                Me.pbShipToStock = CType(Me.Item(iRowIndex, 30), Boolean)
                Me.pbDiscrepancyClear = CType(Me.Item(iRowIndex, 31), Boolean)
                Me.pbToReturn = CType(Me.Item(iRowIndex, 32), Boolean)
                Me.pbToDispose = CType(Me.Item(iRowIndex, 33), Boolean)
                Me.pbToDebit = CType(Me.Item(iRowIndex, 34), Boolean)
                Me.pbToReplace = CType(Me.Item(iRowIndex, 35), Boolean)
                Me.pbBillDone = CType(Me.Item(iRowIndex, 36), Boolean)
                Me.pbBillAfterInstClear = CType(Me.Item(iRowIndex, 37), Boolean)
            Else
                ' A DBNull key clears every field to the same defaults as the no-row branch, so
                ' values from an earlier row are never left behind.
                piDiscrepancyInstID = 0
                piReturnInstID = 0
                piDisposeInstID = 0
                piReplaceInstID = 0
                piReceiveID = 0
                piReceiveInstID = 0
                piPurchaseID = 0
                piPurchaseInstID = 0
                piSupplierID = 0
                piMaterialID = 0
                psCompanyNameBranch = ""
                psReplaceNo = ""
                psReturnNo = ""
                psDisposeNo = ""
                psDiscrepancyNo = ""
                psPurchaseNo = ""
                psMaterialNameNo = ""
                pdReceiveQuantity = 0
                psUnitSign = ""
                pmReceiveDiscountSum = 0
                pmPurchaseCost = 0
                pmPurchaseFee = 0
                pcPurchaseCharge = 0
                pmPurchaseSurcharge = 0
                pcPurchaseDiscount = 0
                pcQuoteTax = 0
                pcQuoteGST = 0
                ptReceiveNote = ""
                pbShipToStock = False
                pbDiscrepancyClear = False
                pbToReturn = False
                pbToDispose = False
                pbToDebit = False
                pbToReplace = False
                pbBillDone = False
                pbBillAfterInstClear = False
            End If
        Else
            ' No current row: the same full reset as the DBNull branch above.
            piDiscrepancyInstID = 0
            piReturnInstID = 0
            piDisposeInstID = 0
            piReplaceInstID = 0
            piReceiveID = 0
            piReceiveInstID = 0
            piPurchaseID = 0
            piPurchaseInstID = 0
            piSupplierID = 0
            piMaterialID = 0
            psCompanyNameBranch = ""
            psReplaceNo = ""
            psReturnNo = ""
            psDisposeNo = ""
            psDiscrepancyNo = ""
            psPurchaseNo = ""
            psMaterialNameNo = ""
            pdReceiveQuantity = 0
            psUnitSign = ""
            pmReceiveDiscountSum = 0
            pmPurchaseCost = 0
            pmPurchaseFee = 0
            pcPurchaseCharge = 0
            pmPurchaseSurcharge = 0
            pcPurchaseDiscount = 0
            pcQuoteTax = 0
            pcQuoteGST = 0
            ptReceiveNote = ""
            pbShipToStock = False
            pbDiscrepancyClear = False
            pbToReturn = False
            pbToDispose = False
            pbToDebit = False
            pbToReplace = False
            pbBillDone = False
            pbBillAfterInstClear = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the four View fragments as one RowFilter on the loaded rows. When the combined text
    ''' equals the current filter and the grid already shows this view, nothing is done. Otherwise
    ''' the grid is unbound, the filter is set and the grid is rebound so it picks up the filtered
    ''' rows. Example: ViewByReceiveInstID = 7 after the defaults gives DiscrepancyInstID &gt;0  AND
    ''' ReceiveInstID = 7.
    ''' </summary>
    Private Sub sbrViewReceiveDiscrepancy()
        ' The Is test also catches a grid left unbound by a failed load, which forces a rebind
        ' even when the filter text is unchanged.
        If dvReceiveDiscrepancy.RowFilter = vsFilterDiscrepancyInstID & vsFilterReceiveInstID & vsFilterPurchaseInstID & vsFilterMaterialID AndAlso Me.DataSource Is dvReceiveDiscrepancy Then Exit Sub
        Me.DataSource = Nothing
        dvReceiveDiscrepancy.RowFilter = vsFilterDiscrepancyInstID & vsFilterReceiveInstID & vsFilterPurchaseInstID & vsFilterMaterialID
        Me.DataSource = dvReceiveDiscrepancy
    End Sub

#Region " Query Property "

    ''' <summary>
    ''' Sets the leading WHERE condition, which never carries AND and is never empty. 0 selects
    ''' every row with DiscrepancyInstID &gt; 0, -2 selects only rows with 0, and -3 selects rows
    ''' with 0 or more. Any other value, including other negatives, gives an exact match; for
    ''' example, 15 gives DiscrepancyInstID = 15.
    ''' </summary>
    Public WriteOnly Property FindByDiscrepancyInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'all discrepancies.
                    fsFindDiscrepancyInstID = " DiscrepancyInstID > 0 "
                Case -2
                    fsFindDiscrepancyInstID = " DiscrepancyInstID = 0 "
                Case -3
                    fsFindDiscrepancyInstID = " DiscrepancyInstID >= 0 "
                Case Else      'find by Instance ID.
                    fsFindDiscrepancyInstID = " DiscrepancyInstID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Shared scheme for the integer Find properties. 0 adds no condition, -2 keeps rows whose
    ''' column is 0, and -3 keeps rows whose column is above 0. Any other number gives an exact
    ''' match, so 42 yields AND ReceiveInstID = 42 and -1 yields AND ReceiveInstID = -1.
    ''' </summary>
    Public WriteOnly Property FindByReceiveInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no find.
                    fsFindReceiveInstID = ""
                Case -2
                    fsFindReceiveInstID = " AND ReceiveInstID =0 "
                Case -3
                    fsFindReceiveInstID = " AND ReceiveInstID >0 "
                Case Else      'find by Instance ID.
                    fsFindReceiveInstID = " AND ReceiveInstID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same 0 / -2 / -3 / exact-match scheme as FindByReceiveInstID, applied to ReturnInstID.
    ''' </summary>
    Public WriteOnly Property FindByReturnInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no query.
                    fsFindReturnInstID = ""
                Case -2
                    fsFindReturnInstID = " AND ReturnInstID =0 "
                Case -3
                    fsFindReturnInstID = " AND ReturnInstID >0 "
                Case Else      'find by Instance ID.
                    fsFindReturnInstID = " AND ReturnInstID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same 0 / -2 / -3 / exact-match scheme, applied to DisposeInstID.
    ''' </summary>
    Public WriteOnly Property FindByDisposeInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no query
                    fsFindDisposeInstID = ""
                Case -2
                    fsFindDisposeInstID = " AND DisposeInstID =0 "
                Case -3
                    fsFindDisposeInstID = " AND DisposeInstID >0 "
                Case Else      'find by Instance ID.
                    fsFindDisposeInstID = " AND DisposeInstID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same scheme, applied to ReplaceInstID. The -2 case keeps rows with no replacement instance.
    ''' </summary>
    Public WriteOnly Property FindByReplaceInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no query.
                    fsFindReplaceInstID = ""
                Case -2 'blank
                    fsFindReplaceInstID = " AND ReplaceInstID = 0 "
                Case -3 'not blank
                    fsFindReplaceInstID = " AND ReplaceInstID > 0 "
                Case Else      'find by Instance ID.
                    fsFindReplaceInstID = " AND ReplaceInstID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Text is written as an N-prefixed literal with each single quote doubled, so A'1 becomes
    ''' N'A''1'. The match is exact, not a pattern. An empty string removes the condition.
    ''' </summary>
    Public WriteOnly Property FindByDiscrepancyNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindDiscrepancyNo = " AND DiscrepancyNo = N'" & Value.Replace("'", "''") & "'"
            Else
                fsFindDiscrepancyNo = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same quoting and exact matching as FindByDiscrepancyNo, on PurchaseNo.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindPurchaseNo = " AND PurchaseNo = N'" & Value.Replace("'", "''") & "'"
            Else
                fsFindPurchaseNo = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 0 / -2 / -3 / exact-match scheme, on PurchaseID.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no query
                    fsFindPurchaseID = ""
                Case -2
                    fsFindPurchaseID = " AND PurchaseID =0 "
                Case -3
                    fsFindPurchaseID = " AND PurchaseID >0 "
                Case Else      'find by Instance ID.
                    fsFindPurchaseID = " AND PurchaseID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same 0 / -2 / -3 / exact-match scheme, on SupplierID.
    ''' </summary>
    Public WriteOnly Property FindBySupplierID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no query
                    fsFindSupplierID = ""
                Case -2
                    fsFindSupplierID = " AND SupplierID =0 "
                Case -3
                    fsFindSupplierID = " AND SupplierID >0 "
                Case Else      'find by Instance ID.
                    fsFindSupplierID = " AND SupplierID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>The supplier's field: 0 adds no condition.</summary>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            ' The value is stored for the parameter even when it is 0. Only the fragment decides
            ' whether @FieldID is sent. For example, 4 gives AND FieldID = @FieldID with @FieldID
            ' bound to 4.
            iFindFieldID = Value
            If Value = 0 Then fsFindFieldID = "" Else fsFindFieldID = " AND FieldID = @FieldID"
        End Set
    End Property

    ''' <summary>
    ''' Same 0 / -2 / -3 / exact-match scheme, on MaterialID.
    ''' </summary>
    Public WriteOnly Property FindByMaterialID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0      'no query
                    fsFindMaterialID = ""
                Case -2
                    fsFindMaterialID = " AND MaterialID =0 "
                Case -3
                    fsFindMaterialID = " AND MaterialID >0 "
                Case Else      'find by Instance ID.
                    fsFindMaterialID = " AND MaterialID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Uses different codes from the other integer filters. 0 and every positive value give an
    ''' exact match, so 0 gives OrganizationID = 0. -2 removes the condition and -3 keeps rows above
    ''' 0. Is &gt;= 0 is tested first, so Case Else only receives negatives other than -2 and -3.
    ''' Until this property is set, the fragment is Nothing and adds no condition.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0      ' find by ...
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
                Case -2 'no query
                    fsFindORGANIZATION_ID = ""
                Case -3 'FIND<>0
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else      'find by Instance ID.
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Same codes as FindByORGANIZATION_ID, on BillOrgID: -2 removes the condition and 0 matches
    ''' BillOrgID = 0.
    ''' </summary>
    Public WriteOnly Property FindByBillOrgID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0      ' find by ...
                    fsFindBillOrgID = " AND BillOrgID = " & CStr(Value)
                Case -2 'no query
                    fsFindBillOrgID = ""
                Case -3 'FIND<>0
                    fsFindBillOrgID = " AND BillOrgID >0 "
                Case Else      'find by Instance ID.
                    fsFindBillOrgID = " AND BillOrgID = " & CStr(Value)
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Only one type condition is kept at a time, and setting a new type replaces the old one.
    ''' eDiscrepancyType.None and any unlisted value clear it.
    ''' </summary>
    Public WriteOnly Property FindByDiscrepancyType() As eDiscrepancyType
        Set(ByVal Value As eDiscrepancyType)
            Select Case Value
                Case eDiscrepancyType.AllDiscrepancy
                    ' Keeps rows with an outstanding action. These are a return or disposal that
                    ' is flagged but has no instance yet, a flagged debit not yet billed, and a flagged
                    ' replacement whose ReceiveQuantity is 0 or less.
                    fsFindByDiscrepancyType = " AND ((ReturnInstID =0 AND ToReturn =1) OR (DisposeInstID =0 AND ToDispose =1) OR (BillDone =0 AND ToDebit =1) OR (ReceiveQuantity <=0 AND ToReplace =1)) "
                Case eDiscrepancyType.AllAction
                    ' Each OR branch is the completed counterpart of one AllDiscrepancy branch: a
                    ' return or disposal that has an instance, a debit that is billed, or a
                    ' replacement with ReceiveQuantity above 0. Each branch still requires its To
                    ' flag.
                    fsFindByDiscrepancyType = " AND ((ReturnInstID >0 AND ToReturn =1) OR (DisposeInstID >0 AND ToDispose =1) OR (BillDone =1 AND ToDebit =1) OR (ReceiveQuantity >0 AND ToReplace =1)) "
                Case eDiscrepancyType.DiscrepancyReturn
                    ' The single Discrepancy cases keep rows whose action is flagged but not yet
                    ' done. DiscrepancyReplace tests ReplaceInstID = 0 rather than the
                    ' ReceiveQuantity test used in AllDiscrepancy.
                    fsFindByDiscrepancyType = " AND (ReturnInstID =0 AND ToReturn =1) "
                Case eDiscrepancyType.DiscrepancyDispose
                    fsFindByDiscrepancyType = " AND (DisposeInstID =0 AND ToDispose =1) "
                Case eDiscrepancyType.DiscrepancyDebit
                    fsFindByDiscrepancyType = " AND (BillDone =0 AND ToDebit =1) "
                Case eDiscrepancyType.DiscrepancyReplace
                    fsFindByDiscrepancyType = " AND (ReplaceInstID =0 AND ToReplace =1) "
                Case eDiscrepancyType.ActionReturn
                    ' The Action cases test only that the action has been recorded, either by an
                    ' instance ID above 0 or by BillDone = 1. They do not check the matching To
                    ' flag.
                    fsFindByDiscrepancyType = " AND ReturnInstID >0 "
                Case eDiscrepancyType.ActionDispose
                    fsFindByDiscrepancyType = " AND DisposeInstID >0 "
                Case eDiscrepancyType.ActionDebit
                    fsFindByDiscrepancyType = " AND BillDone =1 "
                Case eDiscrepancyType.ActionReplace
                    fsFindByDiscrepancyType = " AND ReplaceInstID >0 "
                Case Else      'no query.
                    fsFindByDiscrepancyType = ""
            End Select
        End Set
    End Property
    ''' <summary>
    ''' eBoolean's numeric order (None 0, Yes 1, No 2) does not match the bit values, so each case
    ''' writes the bit itself. Yes gives BillDone = 1, No gives BillDone = 0, and None removes the
    ''' condition.
    ''' </summary>
    Public WriteOnly Property FindByBillDone() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindBillDone = " AND BillDone = 0 "
                Case eBoolean.Yes
                    fsFindBillDone = " AND BillDone = 1 "
                Case Else      'no query.
                    fsFindBillDone = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same eBoolean mapping as FindByBillDone, on DiscrepancyClear.
    ''' </summary>
    Public WriteOnly Property FindByDiscrepancyClear() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindDiscrepancyClear = " AND DiscrepancyClear = 0 "
                Case eBoolean.Yes
                    fsFindDiscrepancyClear = " AND DiscrepancyClear = 1 "
                Case Else      'no query.
                    fsFindDiscrepancyClear = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same eBoolean mapping, on ToDebit. This condition is ANDed with any type condition set
    ''' through FindByDiscrepancyType.
    ''' </summary>
    Public WriteOnly Property FindByToDebit() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindToDebit = " AND ToDebit = 0 "
                Case eBoolean.Yes
                    fsFindToDebit = " AND ToDebit = 1 "
                Case Else      'no query.
                    fsFindToDebit = ""
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Same eBoolean mapping, on ToReturn.
    ''' </summary>
    Public WriteOnly Property FindByToReturn() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindToReturn = " AND ToReturn = 0 "
                Case eBoolean.Yes
                    fsFindToReturn = " AND ToReturn = 1 "
                Case Else      'no query.
                    fsFindToReturn = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same eBoolean mapping, on ToReplace.
    ''' </summary>
    Public WriteOnly Property FindByToReplace() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindToReplace = " AND ToReplace = 0 "
                Case eBoolean.Yes
                    fsFindToReplace = " AND ToReplace = 1 "
                Case Else      'no query.
                    fsFindToReplace = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same eBoolean mapping, on ToDispose.
    ''' </summary>
    Public WriteOnly Property FindByToDispose() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindToDispose = " AND ToDispose = 0 "
                Case eBoolean.Yes
                    fsFindToDispose = " AND ToDispose = 1 "
                Case Else      'no query.
                    fsFindToDispose = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The By, From and Till setters share one fragment, fsFindDiscrepancyPeriod, so whichever runs
    ''' last decides the condition. A single date gives an equality test on its date part, with the
    ''' time of day dropped, and the default Date removes the condition. Both range bounds are
    ''' reset, so a later From or Till starts from empty.
    ''' </summary>
    Public WriteOnly Property FindByDiscrepancyDate() As Date
        Set(ByVal Value As Date)
            _FindByDiscrepancyDate = Value
            If Value <> #12:00:00 AM# Then
                ' The yyy specifier prints the year with at least three digits, so four-digit
                ' years come out in full as yyyy-MM-dd text.
                fsFindDiscrepancyPeriod = " AND DiscrepancyDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindDiscrepancyPeriod = ""
            End If
            _FindFromDiscrepancyDate = Nothing
            _FindTillDiscrepancyDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Sets the lower bound and repairs the upper bound when it lies below it. An unset Till
    ''' becomes 2078-12-31, and a Till earlier than From is moved up to From, giving a one-day
    ''' range. For example, From D with no Till gives BETWEEN 'D' AND '2078-12-31'. Setting the
    ''' default Date drops the clause but leaves Till stored for a later From.
    ''' </summary>
    Public WriteOnly Property FindFromDiscrepancyDate() As Date
        Set(ByVal Value As Date)
            Me._FindFromDiscrepancyDate = Value
            If Value <> #12:00:00 AM# Then
                ' An unset Till holds the default Date, which is always earlier than a set From,
                ' so this one test catches both the unset case and the earlier-date case.
                If Me._FindTillDiscrepancyDate < Me._FindFromDiscrepancyDate Then
                    If Me._FindTillDiscrepancyDate = #12:00:00 AM# Then
                        Me._FindTillDiscrepancyDate = #12/31/2078#
                    Else
                        Me._FindTillDiscrepancyDate = Me._FindFromDiscrepancyDate
                    End If
                End If
                ' all Discrepancy Date.
                fsFindDiscrepancyPeriod = " AND DiscrepancyDate BETWEEN '" & Me._FindFromDiscrepancyDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillDiscrepancyDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindDiscrepancyPeriod = ""
            End If
            ' Clears the single-date value, because the fragment now holds a range.
            _FindByDiscrepancyDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Mirror of FindFromDiscrepancyDate. An unset From becomes 1920-01-01, and a From later than
    ''' Till is moved down to Till. For example, Till D with no From gives BETWEEN '1920-01-01' AND
    ''' 'D'.
    ''' </summary>
    Public WriteOnly Property FindTillDiscrepancyDate() As Date
        Set(ByVal Value As Date)
            Me._FindTillDiscrepancyDate = Value
            If Value <> #12:00:00 AM# Then
                ' Unlike the From setter, the unset case has to be tested here on its own, because
                ' the default Date is never greater than a set Till.
                If Me._FindFromDiscrepancyDate > Me._FindTillDiscrepancyDate OrElse Me._FindFromDiscrepancyDate = #12:00:00 AM# Then
                    If Me._FindFromDiscrepancyDate = #12:00:00 AM# Then
                        Me._FindFromDiscrepancyDate = #1/1/1920#
                    Else
                        Me._FindFromDiscrepancyDate = Me._FindTillDiscrepancyDate
                    End If
                End If
                ' all Discrepancy Date.
                fsFindDiscrepancyPeriod = " AND DiscrepancyDate BETWEEN '" & Me._FindFromDiscrepancyDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillDiscrepancyDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindDiscrepancyPeriod = ""
            End If
            _FindByDiscrepancyDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Return dates follow the same By / From / Till rules as discrepancy dates, through
    ''' fsFindReturnPeriod. Setting a single date resets both stored range bounds.
    ''' </summary>
    Public WriteOnly Property FindByReturnDate() As Date
        Set(ByVal Value As Date)
            _FindByReturnDate = Value
            If Value <> #12:00:00 AM# Then
                fsFindReturnPeriod = " AND ReturnDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindReturnPeriod = ""
            End If
            _FindFromReturnDate = Nothing
            _FindTillReturnDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Same range completion as FindFromDiscrepancyDate, on ReturnDate. An unset Till becomes
    ''' 2078-12-31, and an earlier Till is raised to From.
    ''' </summary>
    Public WriteOnly Property FindFromReturnDate() As Date
        Set(ByVal Value As Date)
            Me._FindFromReturnDate = Value
            If Value <> #12:00:00 AM# Then
                If Me._FindTillReturnDate < Me._FindFromReturnDate Then
                    If Me._FindTillReturnDate = #12:00:00 AM# Then
                        Me._FindTillReturnDate = #12/31/2078#
                    Else
                        Me._FindTillReturnDate = Me._FindFromReturnDate
                    End If
                End If
                ' all Return Date.
                fsFindReturnPeriod = " AND ReturnDate BETWEEN '" & Me._FindFromReturnDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillReturnDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindReturnPeriod = ""
            End If
            _FindByReturnDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Same as FindTillDiscrepancyDate, on ReturnDate. An unset From becomes 1920-01-01, and a
    ''' later From is lowered to Till.
    ''' </summary>
    Public WriteOnly Property FindTillReturnDate() As Date
        Set(ByVal Value As Date)
            Me._FindTillReturnDate = Value
            If Value <> #12:00:00 AM# Then
                If Me._FindFromReturnDate > Me._FindTillReturnDate OrElse Me._FindFromReturnDate = #12:00:00 AM# Then
                    If Me._FindFromReturnDate = #12:00:00 AM# Then
                        Me._FindFromReturnDate = #1/1/1920#
                    Else
                        Me._FindFromReturnDate = Me._FindTillReturnDate
                    End If
                End If
                ' all Return Date.
                fsFindReturnPeriod = " AND ReturnDate BETWEEN '" & Me._FindFromReturnDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillReturnDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindReturnPeriod = ""
            End If
            _FindByReturnDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Dispose dates use their own fragment, fsFindDisposePeriod. It is ANDed with the other period
    ''' fragments, so setting several date kinds requires a row to match all of them.
    ''' </summary>
    Public WriteOnly Property FindByDisposeDate() As Date
        Set(ByVal Value As Date)
            _FindByDisposeDate = Value
            If Value <> #12:00:00 AM# Then
                fsFindDisposePeriod = " AND DisposeDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindDisposePeriod = ""
            End If
            _FindFromDisposeDate = Nothing
            _FindTillDisposeDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Same completion rules as FindFromDiscrepancyDate, on DisposeDate. An unset Till becomes
    ''' 2078-12-31.
    ''' </summary>
    Public WriteOnly Property FindFromDisposeDate() As Date
        Set(ByVal Value As Date)
            Me._FindFromDisposeDate = Value
            If Value <> #12:00:00 AM# Then
                If Me._FindTillDisposeDate < Me._FindFromDisposeDate Then
                    If Me._FindTillDisposeDate = #12:00:00 AM# Then
                        Me._FindTillDisposeDate = #12/31/2078#
                    Else
                        Me._FindTillDisposeDate = Me._FindFromDisposeDate
                    End If
                End If
                ' all Dispose Date.
                fsFindDisposePeriod = " AND DisposeDate BETWEEN '" & Me._FindFromDisposeDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillDisposeDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindDisposePeriod = ""
            End If
            _FindByDisposeDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Same completion rules as FindTillDiscrepancyDate, on DisposeDate. An unset From becomes
    ''' 1920-01-01.
    ''' </summary>
    Public WriteOnly Property FindTillDisposeDate() As Date
        Set(ByVal Value As Date)
            Me._FindTillDisposeDate = Value
            If Value <> #12:00:00 AM# Then
                If Me._FindFromDisposeDate > Me._FindTillDisposeDate OrElse Me._FindFromDisposeDate = #12:00:00 AM# Then
                    If Me._FindFromDisposeDate = #12:00:00 AM# Then
                        Me._FindFromDisposeDate = #1/1/1920#
                    Else
                        Me._FindFromDisposeDate = Me._FindTillDisposeDate
                    End If
                End If
                ' all Dispose Date.
                fsFindDisposePeriod = " AND DisposeDate BETWEEN '" & Me._FindFromDisposeDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillDisposeDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindDisposePeriod = ""
            End If
            _FindByDisposeDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Replace dates use fsFindReplacePeriod, with the same equality test on the date part and the
    ''' same reset of both range bounds.
    ''' </summary>
    Public WriteOnly Property FindByReplaceDate() As Date
        Set(ByVal Value As Date)
            _FindByReplaceDate = Value
            If Value <> #12:00:00 AM# Then
                fsFindReplacePeriod = " AND ReplaceDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindReplacePeriod = ""
            End If
            _FindFromReplaceDate = Nothing
            _FindTillReplaceDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Same completion rules as FindFromDiscrepancyDate, on ReplaceDate. A Till earlier than From
    ''' is raised to From.
    ''' </summary>
    Public WriteOnly Property FindFromReplaceDate() As Date
        Set(ByVal Value As Date)
            Me._FindFromReplaceDate = Value
            If Value <> #12:00:00 AM# Then
                If Me._FindTillReplaceDate < Me._FindFromReplaceDate Then
                    If Me._FindTillReplaceDate = #12:00:00 AM# Then
                        Me._FindTillReplaceDate = #12/31/2078#
                    Else
                        Me._FindTillReplaceDate = Me._FindFromReplaceDate
                    End If
                End If
                ' all Replace Date.
                fsFindReplacePeriod = " AND ReplaceDate BETWEEN '" & Me._FindFromReplaceDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillReplaceDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindReplacePeriod = ""
            End If
            _FindByReplaceDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Same completion rules as FindTillDiscrepancyDate, on ReplaceDate. A From later than Till is
    ''' lowered to Till.
    ''' </summary>
    Public WriteOnly Property FindTillReplaceDate() As Date
        Set(ByVal Value As Date)
            Me._FindTillReplaceDate = Value
            If Value <> #12:00:00 AM# Then
                If Me._FindFromReplaceDate > Me._FindTillReplaceDate OrElse Me._FindFromReplaceDate = #12:00:00 AM# Then
                    If Me._FindFromReplaceDate = #12:00:00 AM# Then
                        Me._FindFromReplaceDate = #1/1/1920#
                    Else
                        Me._FindFromReplaceDate = Me._FindTillReplaceDate
                    End If
                End If
                ' all Replace Date.
                fsFindReplacePeriod = " AND ReplaceDate BETWEEN '" & Me._FindFromReplaceDate.Date.ToString("yyy-MM-dd") _
                                & "' AND '" & Me._FindTillReplaceDate.Date.ToString("yyy-MM-dd") & "'"
            Else      'no query
                fsFindReplacePeriod = ""
            End If
            _FindByReplaceDate = Nothing
        End Set
    End Property

#End Region

#Region " View Property "

    ''' <summary>
    ''' Filters the loaded view only and sends no query. A positive value shows one discrepancy. Any
    ''' other value restores DiscrepancyInstID &gt;0, which keeps this leading fragment non-empty.
    ''' </summary>
    Public WriteOnly Property ViewByDiscrepancyInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                Me.vsFilterDiscrepancyInstID = "DiscrepancyInstID = " & Value.ToString
            Else
                Me.vsFilterDiscrepancyInstID = "DiscrepancyInstID >0 "
            End If
            sbrViewReceiveDiscrepancy()
        End Set
    End Property
    ''' <summary>
    ''' A value of 0 or below does not remove the filter. It gives AND ReceiveInstID &gt;0, which
    ''' hides rows whose ReceiveInstID is 0. Before this property is first set, no ReceiveInstID
    ''' filter applies at all.
    ''' </summary>
    Public WriteOnly Property ViewByReceiveInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                Me.vsFilterReceiveInstID = " AND ReceiveInstID = " & Value.ToString
            Else
                Me.vsFilterReceiveInstID = " AND ReceiveInstID >0 "
            End If
            sbrViewReceiveDiscrepancy()
        End Set
    End Property

    ''' <summary>
    ''' A positive value narrows the view to one purchase line. 0 or below removes the fragment
    ''' entirely.
    ''' </summary>
    Public WriteOnly Property ViewByPurchaseInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                Me.vsFilterPurchaseInstID = " AND PurchaseInstID = " & Value.ToString
            Else
                Me.vsFilterPurchaseInstID = ""
            End If
            sbrViewReceiveDiscrepancy()
        End Set
    End Property

    ''' <summary>
    ''' Same as ViewByPurchaseInstID, on MaterialID. 0 or below shows every material again.
    ''' </summary>
    Public WriteOnly Property ViewByMaterialID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                Me.vsFilterMaterialID = " AND MaterialID = " & Value.ToString
            Else
                Me.vsFilterMaterialID = ""
            End If
            sbrViewReceiveDiscrepancy()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Each value maps to an ORDER BY text in SortBy, which is applied at the next load.
    ''' </summary>
    Public Enum eSortOrder
        ReceiveID
        ReceiveID_Desc
        DiscrepancyDate
        DiscrepancyDate_Desc
    End Enum
    Public Enum eGridStyle
        ReceiveDiscrepancy_Auto
        ReceiveDiscrepancyQuery_Auto
        MaterialReturn_Auto
        MaterialDispose_Auto
        MaterialDebitQuery_Auto
        MaterialReplace_Auto
    End Enum
    ''' <summary>
    ''' None means "add no condition" in the Find properties. FindByBillDone shows how Yes and No
    ''' map to bits.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum
    ''' <summary>
    ''' Discrepancy values select rows with an action flagged but not yet recorded. Action values
    ''' select rows where the action has been recorded. None adds no condition.
    ''' </summary>
    Public Enum eDiscrepancyType
        None
        AllDiscrepancy
        AllAction
        DiscrepancyReturn
        DiscrepancyDispose
        DiscrepancyDebit
        DiscrepancyReplace
        ActionReturn
        ActionDispose
        ActionDebit
        ActionReplace
    End Enum
    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' Setting this also rewrites the ORDER BY text used by the next LoadReceiveDiscrepancy. It has
    ''' no effect on rows already loaded. A value outside the enum is stored but leaves the previous
    ''' ORDER BY text in place.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ReceiveID
                    osSortReceiveDiscrepancy = " ReceiveID "
                Case eSortOrder.ReceiveID_Desc
                    osSortReceiveDiscrepancy = " ReceiveID DESC "
                Case eSortOrder.DiscrepancyDate
                    osSortReceiveDiscrepancy = " DiscrepancyDate "
                Case eSortOrder.DiscrepancyDate_Desc
                    osSortReceiveDiscrepancy = " DiscrepancyDate DESC "
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Rebuilds the grid's single table style every time it is set. Every column starts at width 0,
    ''' which hides it, and the chosen style then widens a few columns and sets their alignment. The
    ''' columns are then added in a fixed order that TransferToVariable reads by position. The style
    ''' can be set before or after a load, because it is matched to the table by name.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            Me.TableStyles.Clear()

            Dim dgtsDiscrepancy As New DataGridTableStyle

            With dgtsDiscrepancy
                ' Must equal the table name passed to Fill, or the grid will not use this style
                ' for the bound view.
                .MappingName = "dtReceiveDiscrepancy_PurchaseOrder"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            Dim tbcColumnReceiveID As New DataGridTextBoxColumn
            With tbcColumnReceiveID
                .MappingName = "ReceiveID"
                .HeaderText = "RecID"
                ' Width 0 hides a column but keeps its position, so hidden columns still count in
                ' the indexes that TransferToVariable uses.
                .Width = 0
            End With
            Dim tbcColumnReceiveInstID As New DataGridTextBoxColumn
            With tbcColumnReceiveInstID
                .MappingName = "ReceiveInstID"
                .HeaderText = "RecIID"
                .Width = 0
            End With
            Dim tbcColumnDiscrepancyInstID As New DataGridTextBoxColumn
            With tbcColumnDiscrepancyInstID
                .MappingName = "DiscrepancyInstID"
                .HeaderText = "DisIID"
                .Width = 0
            End With
            Dim tbcColumnReturnInstID As New DataGridTextBoxColumn
            With tbcColumnReturnInstID
                .MappingName = "ReturnInstID"
                .HeaderText = "RetIID"
                .Width = 0
            End With
            Dim tbcColumnDisposeInstID As New DataGridTextBoxColumn
            With tbcColumnDisposeInstID
                .MappingName = "DisposeInstID"
                .HeaderText = "DspIID"
                .Width = 0
            End With
            Dim tbcColumnReplaceInstID As New DataGridTextBoxColumn
            With tbcColumnReplaceInstID
                .MappingName = "ReplaceInstID"
                .HeaderText = "RplIID"
                .Width = 0
            End With
            Dim tbcColumnPurchaseID As New DataGridTextBoxColumn
            With tbcColumnPurchaseID
                .MappingName = "PurchaseID"
                .HeaderText = "PurID"
                .Width = 0
            End With
            Dim tbcColumnPurchaseInstID As New DataGridTextBoxColumn
            With tbcColumnPurchaseInstID
                .MappingName = "PurchaseInstID"
                .HeaderText = "PurID"
                .Width = 0
            End With
            Dim tbcColumnSupplierID As New DataGridTextBoxColumn
            With tbcColumnSupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0
            End With
            Dim tbcColumnMaterialID As New DataGridTextBoxColumn
            With tbcColumnMaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                .Width = 0
            End With
            Dim tbcColumnCurrencyID As New DataGridTextBoxColumn
            With tbcColumnCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With
            Dim tbcColumnQuoteID As New DataGridTextBoxColumn
            With tbcColumnQuoteID
                .MappingName = "QuoteID"
                .HeaderText = "QuoID"
                .Width = 0
            End With
            Dim tbcColumnPaymentID As New DataGridTextBoxColumn
            With tbcColumnPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With
            Dim tbcColumnEmployeeID As New DataGridTextBoxColumn
            With tbcColumnEmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            Dim tbcColumnOrganizationID As New DataGridTextBoxColumn
            With tbcColumnOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With
            Dim tbcColumnReceiveNo As New DataGridTextBoxColumn
            With tbcColumnReceiveNo
                .MappingName = "ReceiveNo"
                .HeaderText = "Sup DO No"
                .Width = 0
            End With
            Dim tbcColumnDiscrepancyNo As New DataGridTextBoxColumn
            With tbcColumnDiscrepancyNo
                .MappingName = "DiscrepancyNo"
                .HeaderText = "Discrep. No"
                .Width = 0
            End With
            Dim tbcColumnDiscrepancyDate As New DataGridTextBoxColumn
            With tbcColumnDiscrepancyDate
                .MappingName = "DiscrepancyDate"
                .HeaderText = "Dis Date"
                .Format = FORMAT_DATE
                .Width = 0
            End With
            Dim tbcColumnReturnNo As New DataGridTextBoxColumn
            With tbcColumnReturnNo
                .MappingName = "ReturnNo"
                .HeaderText = "Ret No"
                .Width = 0
            End With
            Dim tbcColumnReturnDate As New DataGridTextBoxColumn
            With tbcColumnReturnDate
                .MappingName = "ReturnDate"
                .HeaderText = "Ret Date"
                .Format = FORMAT_DATE
                .Width = 0
            End With
            Dim tbcColumnDisposeNo As New DataGridTextBoxColumn
            With tbcColumnDisposeNo
                .MappingName = "DisposeNo"
                .HeaderText = "Dps No"
                .Width = 0
            End With

            Dim tbcColumnDisposeDate As New DataGridTextBoxColumn
            With tbcColumnDisposeDate
                .MappingName = "DisposeDate"
                .HeaderText = "Dps Date"
                .Format = FORMAT_DATE
                .Width = 0
            End With
            Dim tbcColumnReplaceNo As New DataGridTextBoxColumn
            With tbcColumnReplaceNo
                .MappingName = "ReplaceNo"
                .HeaderText = "Rpl No"
                .Width = 0
            End With
            Dim tbcColumnReplaceDate As New DataGridTextBoxColumn
            With tbcColumnReplaceDate
                .MappingName = "ReplaceDate"
                .HeaderText = "Rpl Date"
                .Format = FORMAT_DATE
                .Width = 0
            End With
            Dim tbcColumnReceiveExtended As New DataGridTextBoxColumn
            With tbcColumnReceiveExtended
                .MappingName = "ReceiveExtended"
                .HeaderText = "Extended"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With
            Dim tbcColumnReceiveDiscountSum As New DataGridTextBoxColumn
            With tbcColumnReceiveDiscountSum
                .MappingName = "ReceiveDiscountSum"
                .HeaderText = "Item Nett"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With
            Dim tbcColumnReceiveQuantity As New DataGridTextBoxColumn
            With tbcColumnReceiveQuantity
                .MappingName = "ReceiveQuantity"
                .HeaderText = "Rec Qty"
                .Format = FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim tbcColumnSymbol As New DataGridTextBoxColumn
            With tbcColumnSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            Dim tbcColumnPurchaseCost As New DataGridTextBoxColumn
            With tbcColumnPurchaseCost
                .MappingName = "PurchaseCost"
                .HeaderText = "Cost"
                .Format = FORMAT_UNIT_COST
                .Width = 0
            End With
            Dim tbcColumnPurchaseFee As New DataGridTextBoxColumn
            With tbcColumnPurchaseFee
                .MappingName = "PurchaseFee"
                .HeaderText = "Fee"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With
            Dim tbcColumnPurchaseCharge As New DataGridTextBoxColumn
            With tbcColumnPurchaseCharge
                .MappingName = "PurchaseCharge"
                .HeaderText = "Chrg"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim tbcColumnPurchaseSurcharge As New DataGridTextBoxColumn
            With tbcColumnPurchaseSurcharge
                .MappingName = "PurchaseSurcharge"
                .HeaderText = "Surcharge"
                .Format = FORMAT_CURRENCY
                .Width = 0
            End With

            Dim tbcColumnPurchaseDiscount As New DataGridTextBoxColumn
            With tbcColumnPurchaseDiscount
                .MappingName = "PurchaseDiscount"
                .HeaderText = "Discount"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim tbcColumnQuoteTax As New DataGridTextBoxColumn
            With tbcColumnQuoteTax
                .MappingName = "QuoteTax"
                .HeaderText = "Duty"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim tbcColumnQuoteGST As New DataGridTextBoxColumn
            With tbcColumnQuoteGST
                .MappingName = "QuoteGST"
                .HeaderText = "VAT"
                .Format = FORMAT_PERCENT
                .Width = 0
            End With
            Dim tbcColumnPurchaseNo As New DataGridTextBoxColumn
            With tbcColumnPurchaseNo
                .MappingName = "PurchaseNo"
                .HeaderText = "PO No"
                .Width = 0
            End With
            Dim tbcColumnPurchaseQuantity As New DataGridTextBoxColumn
            With tbcColumnPurchaseQuantity
                .MappingName = "PurchaseQuantity"
                .HeaderText = "Pur Qty"
                .Format = FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim tbcColumnClearQuantity As New DataGridTextBoxColumn
            With tbcColumnClearQuantity
                .MappingName = "ClearQuantity"
                .HeaderText = "Clr Qty"
                .Format = FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim tbcColumnPurchaseBalance As New DataGridTextBoxColumn
            With tbcColumnPurchaseBalance
                .MappingName = "PurchaseBalance"
                .HeaderText = "Pur Bal"
                .Format = FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim tbcColumnCompanyNameBranch As New DataGridTextBoxColumn
            With tbcColumnCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With
            Dim tbcColumnMaterialNameNo As New DataGridTextBoxColumn
            With tbcColumnMaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With
            Dim tbcColumnUnitSign As New DataGridTextBoxColumn
            With tbcColumnUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With
            Dim tbcColumnReceiveNote As New DataGridTextBoxColumn
            With tbcColumnReceiveNote
                .MappingName = "ReceiveNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            Dim bcShipToStock As New DataGridBoolColumn
            With bcShipToStock
                .MappingName = "ShipToStock"
                .HeaderText = "STS"
                .Width = 0
            End With
            Dim bcPurchaseClear As New DataGridBoolColumn
            With bcPurchaseClear
                .MappingName = "PurchaseClear"
                .HeaderText = "Pur Clr"
                .Width = 0
            End With
            Dim bcDiscrepancyClear As New DataGridBoolColumn
            With bcDiscrepancyClear
                .MappingName = "DiscrepancyClear"
                .HeaderText = "Dis Clr"
                .Width = 0
            End With
            Dim bcBillDone As New DataGridBoolColumn
            With bcBillDone
                .MappingName = "BillDone"
                .HeaderText = "Billed"
                .Width = 0
            End With
            Dim bcBillAfterInstClear As New DataGridBoolColumn
            With bcBillAfterInstClear
                .MappingName = "BillAfterInstClear"
                .HeaderText = "BAIC"
                .Width = 0
            End With
            Dim bcToDebit As New DataGridBoolColumn
            With bcToDebit
                .MappingName = "ToDebit"
                .HeaderText = "Debit"
                .Width = 0
            End With
            Dim bcToReturn As New DataGridBoolColumn
            With bcToReturn
                .MappingName = "ToReturn"
                .HeaderText = "Return"
                .Width = 0
            End With
            Dim bcToReplace As New DataGridBoolColumn
            With bcToReplace
                .MappingName = "ToReplace"
                .HeaderText = "Replace"
                .Width = 0
            End With
            Dim bcToDispose As New DataGridBoolColumn
            With bcToDispose
                .MappingName = "ToDispose"
                .HeaderText = "Dispose"
                .Width = 0
            End With


            With dgtsDiscrepancy.GridColumnStyles
                ' Widths are set on the same column objects that are added below, so setting them
                ' before the Add calls still takes effect.
                Select Case _ShowColumn
                    ' Basic layout: material, received quantity and net sum, both right-aligned,
                    ' plus the note.
                    Case eGridStyle.ReceiveDiscrepancy_Auto
                        tbcColumnMaterialNameNo.Width = 250
                        With tbcColumnReceiveQuantity
                            .Width = 70
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcColumnReceiveDiscountSum
                            .Width = 70
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcColumnReceiveNote.Width = 210
                    ' Widest layout. It adds the discrepancy, receipt and PO numbers and the unit,
                    ' and shows the four action flags as centered check columns.
                    Case eGridStyle.ReceiveDiscrepancyQuery_Auto
                        tbcColumnDiscrepancyNo.Width = 70
                        tbcColumnReceiveNo.Width = 90
                        tbcColumnPurchaseNo.Width = 70
                        tbcColumnMaterialNameNo.Width = 255
                        With tbcColumnReceiveQuantity
                            .Width = 90
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcColumnUnitSign.Width = 50
                        tbcColumnReceiveNote.Width = 150
                        With bcToReturn
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With bcToDispose
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With bcToDebit
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With bcToReplace
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' Return layout: material, quantity, unit, note and the DiscrepancyClear flag.
                    ' It is the only one of these layouts without the discrepancy number.
                    Case eGridStyle.MaterialReturn_Auto
                        tbcColumnMaterialNameNo.Width = 250
                        With tbcColumnReceiveQuantity
                            .Width = 70
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcColumnUnitSign.Width = 40
                        tbcColumnReceiveNote.Width = 200
                        bcDiscrepancyClear.Width = 40
                    Case eGridStyle.MaterialDispose_Auto
                        tbcColumnDiscrepancyNo.Width = 70
                        tbcColumnMaterialNameNo.Width = 250
                        With tbcColumnReceiveQuantity
                            .Width = 70
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcColumnUnitSign.Width = 40
                        tbcColumnReceiveNote.Width = 130
                        bcDiscrepancyClear.Width = 40
                    ' Debit layout: shows the net sum rather than the quantity, together with the
                    ' BillDone and DiscrepancyClear flags.
                    Case eGridStyle.MaterialDebitQuery_Auto
                        tbcColumnDiscrepancyNo.Width = 70
                        tbcColumnMaterialNameNo.Width = 250
                        With tbcColumnReceiveDiscountSum
                            .Width = 90
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcColumnReceiveNote.Width = 110
                        bcBillDone.Width = 40
                        bcDiscrepancyClear.Width = 40
                    Case eGridStyle.MaterialReplace_Auto
                        tbcColumnDiscrepancyNo.Width = 70
                        tbcColumnMaterialNameNo.Width = 250
                        With tbcColumnReceiveQuantity
                            .Width = 70
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcColumnUnitSign.Width = 40
                        tbcColumnReceiveNote.Width = 130
                        bcDiscrepancyClear.Width = 40
                End Select
                ' This order defines cell indexes 0 to 37 as read in sbrTransferToVariable. Adding
                ' a column anywhere but at the end shifts every index after it.
                .Add(tbcColumnDiscrepancyInstID)
                .Add(tbcColumnReturnInstID)
                .Add(tbcColumnDisposeInstID)
                .Add(tbcColumnReplaceInstID)
                .Add(tbcColumnReceiveID)
                .Add(tbcColumnReceiveInstID)
                .Add(tbcColumnPurchaseID)
                .Add(tbcColumnPurchaseInstID)
                .Add(tbcColumnSupplierID)
                .Add(tbcColumnMaterialID)
                .Add(tbcColumnCompanyNameBranch)
                .Add(tbcColumnReplaceNo)
                .Add(tbcColumnReturnNo)
                .Add(tbcColumnDisposeNo)
                .Add(tbcColumnDiscrepancyNo)
                .Add(tbcColumnReceiveNo)
                .Add(tbcColumnPurchaseNo)
                .Add(tbcColumnMaterialNameNo)
                .Add(tbcColumnReceiveQuantity)
                .Add(tbcColumnUnitSign)
                .Add(tbcColumnSymbol)
                .Add(tbcColumnReceiveDiscountSum)
                .Add(tbcColumnPurchaseCost)
                .Add(tbcColumnPurchaseFee)
                .Add(tbcColumnPurchaseCharge)
                .Add(tbcColumnPurchaseSurcharge)
                .Add(tbcColumnPurchaseDiscount)
                .Add(tbcColumnQuoteTax)
                .Add(tbcColumnQuoteGST)
                .Add(tbcColumnReceiveNote)
                .Add(bcShipToStock)
                .Add(bcDiscrepancyClear)
                .Add(bcToReturn)
                .Add(bcToDispose)
                .Add(bcToDebit)
                .Add(bcToReplace)
                .Add(bcBillDone)
                .Add(bcBillAfterInstClear)
            End With
            ' The grid applies this style to the bound view whose list name matches its
            ' MappingName.
            Me.TableStyles.Add(dgtsDiscrepancy)
        End Set
    End Property


End Class
