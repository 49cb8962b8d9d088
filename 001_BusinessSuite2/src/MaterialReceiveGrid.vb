' Wraps a data grid that lists material receipts joined with their purchase orders, and hands the
' selected row to the parent form through public fields. The parent sets FindBy and SortBy
' properties, each of which stores a SQL fragment, and then calls LoadMaterialReceive. That call
' joins the fragments into one query against the view, fills a private DataSet and binds a
' DataView to the grid. ViewBy properties then narrow the loaded rows through the DataView's
' RowFilter without going back to the database. ShowColumn builds the table style whose column
' order fixes the cell indices that TransferToVariable reads, so the two must change together.
Imports System.Data.SqlClient
Partial Public Class MaterialReceiveGrid

#Region "Variables Declaration"

    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Row count of the table from the last successful fill. ViewBy filters do not change it, and a
    ''' failed fill leaves the earlier value in place.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Grid row last read by sbrTransferToVariable. It is -1 when the grid had no current row.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadMaterialReceive is filling. Code that reacts to the grid being unbound
    ''' and rebound can read NotLoadDataSet to tell that a reload is under way.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    ''' <summary>
    ''' Built anew on every fill from the shared settings of mdiBusinessSuite2, so a change to those
    ''' settings takes effect on the next load.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' Replaced by a new view over the loaded table on every fill. The ViewBy setters change its
    ''' RowFilter in place.
    ''' </summary>
    Private dvMaterialReceive As New DataView
    ''' <summary>
    ''' The same object is cleared and refilled on every load, so the DataSet property always hands
    ''' out this instance with the latest rows.
    ''' </summary>
    Private dsMaterialReceive As New DataSet
    ''' <summary>
    ''' Pixels set aside for the grid's row header. ShowColumn subtracts this from the grid width
    ''' before sharing the rest among the visible columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

#Region "Public String"
    ''' <summary>
    ''' Copies of the current row's cells, written only by sbrTransferToVariable in this class. The
    ''' prefix marks the type: pi integer, ps and pt string, py date, pm, pd and pc decimal, pb
    ''' boolean.
    ''' </summary>
    Public piReceiveID As Integer
    Public piReceiveInstID As Integer
    Public piPurchaseID As Integer
    Public piPurchaseInstID As Integer
    Public piDiscrepancyInstID As Integer
    Public piSupplierID As Integer
    Public piMaterialID As Integer
    Public piQuoteID As Integer
    Public piEmployeeID As Integer
    Public piOrganizationID As Integer
    Public piPaymentID As Integer
    Public piPaymentTerm As Integer
    Public psPurchaseNo As String
    Public psReceiveNo As String
    Public psCompanyNameBranch As String
    Public psMaterialNameNo As String
    Public psUnitSign As String
    Public psSymbol As String
    Public psPaymentMode As String
    Public ptReceiveNote As String
    Public pyReceiveDate As Date
    Public pmReceiveExtended As Decimal
    Public pmReceiveDiscountSum As Decimal
    Public pmPurchaseSurcharge As Decimal
    Public pdPurchaseQuantity As Decimal
    Public pdReceiveQuantity As Decimal
    Public pdPurchaseBalance As Decimal
    Public pcMaterialTolerance As Decimal
    Public pcQuoteTax As Decimal
    Public pcQuoteGST As Decimal
    Public pbShipToStock As Boolean
    Public pbPurchaseClear As Boolean
    Public pbDiscrepancyClear As Boolean
    Public pbBillDone As Boolean
    Public pbBillAfterInstClear As Boolean
    Public pbPurchaseInstClear As Boolean
    Public pbIntangibleItem As Boolean
    Public pbToDebit As Boolean
    Public pbToReturn As Boolean
    Public pbToReplace As Boolean
    Public pbToDispose As Boolean
#End Region

#Region "Temp Finding Variable"
    ''' <summary>
    ''' WHERE-clause fragments joined in this order by sbrFillMaterialReceiveGrid. An unset one is
    ''' Nothing and adds no text to the query. Every fragment except the ReceiveID one begins with
    ''' AND, and each takes effect only on the next LoadMaterialReceive.
    ''' </summary>
    Private fsFindReceiveID As String
    Private fsFindReceiveInstID As String
    Private fsFindDiscrepancyInstID As String
    Private fsFindReceiveNo As String
    Private fsFindPurchaseNo As String
    Private fsFindPurchaseID As String
    Private fsFindFieldID As String
    Private fsFindSupplierID As String
    Private fsFindMaterialID As String
    Private fsFindPaymentID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindBillOrgID As String
    Private fsFindReceivePositive As String
    Private fsFindPurchaseClear As String
    Private fsFindReadyToBill As String
    Private fsFindBillDone As String
    Private fsFindToDebit As String
    Private fsFindToReturn As String
    Private fsFindToReplace As String
    Private fsFindToDispose As String
    Private fsFindReceivePeriod As String
    ''' <summary>
    ''' Dates behind the shared period fragment fsFindReceivePeriod. CDate(Nothing), the minimum
    ''' Date, is the value that means unset.
    ''' </summary>
    Private _FindByReceiveDate As Date
    Private _FindFromReceiveDate As Date
    Private _FindTillReceiveDate As Date
#End Region

#Region "TempViewVariable"
    ''' <summary>
    ''' RowFilter fragments for the loaded DataView. The ReceiveInstID part is never empty, so each
    ''' of the others can begin with AND.
    ''' </summary>
    Private vsFilterReceiveInstID As String
    Private vsFilterPurchaseInstID As String
    Private vsFilterCategoryID As String
    Private vsFilterMaterialID As String
    Private vsFilterMaterialNameNo As String
#End Region

#Region "TempSortVariable"
    ''' <summary>
    ''' ORDER BY text for the next query. It is only used when LoadMaterialReceive runs again.
    ''' </summary>
    Private osSortMaterialReceive As String
    Private _SortBy As eSortOrder
#End Region

#Region "TempGridVariable"
    Private GridStyle As String
    Private csColumn As String
    ''' <summary>
    ''' Chosen grid layout. It defaults to the enum's first member, but no table style exists until
    ''' the ShowColumn setter runs.
    ''' </summary>
    Private _ShowColumn As eGridStyle

#End Region

#End Region


#Region "Enumeration"

    ''' <summary>
    ''' Values accepted by the Designing property.
    ''' </summary>
    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' Three-state filter choice for the flag-based Find properties. None removes the condition,
    ''' while Yes and No keep the matching rows.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    ''' <summary>
    ''' Each member maps to one ORDER BY text in the SortBy setter. The _Desc members add DESC.
    ''' </summary>
    Public Enum eSortOrder
        ReceiveID
        ReceiveID_Desc
        ReceiveDate
        ReceiveDate_Desc
    End Enum

    ''' <summary>
    ''' Layouts built by ShowColumn. All of them add the same columns in the same order and differ
    ''' only in which columns get a width and alignment.
    ''' </summary>
    Public Enum eGridStyle
        MaterialReceive_Auto
        SupplierBill_Auto
        MaterialReceiveQuery_Auto
        ReceiveRecord_Auto
        ReceiveDiscrepancy_Auto
    End Enum

#End Region

    ''' <summary>
    ''' Sets the defaults the first load depends on. The ReceiveID fragment must not be empty
    ''' because it comes straight after WHERE. The sort text fills ORDER BY. The ReceiveInstID
    ''' filter gives the view filter a left operand for the later AND parts.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'fsFindReceiveID is the original Default Finding Variable
        fsFindReceiveID = " ReceiveID > 0 "
        'osSortMaterialReceive is the original Default Finding Sort
        osSortMaterialReceive = " ReceiveID "
        'vsFilterReceiveInstID is the original Default View Variable
        vsFilterReceiveInstID = "ReceiveInstID >0 "
    End Sub

#Region "Public Procedure"

    ''' <summary>
    ''' Runs the query built from the current Find and Sort settings and rebinds the grid. The fill
    ''' catches its own errors, so the flag is always set back to True afterwards.
    ''' </summary>
    Public Sub LoadMaterialReceive()
        ' This is the Only Loading Procedure from parent
        _NotLoadDataSet = False
        sbrFillMaterialReceiveGrid()
        ' This program uses sqlDataAdapter to directly fill datagrid
        ' None other Extra Grid setup other than system default required

        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the public fields. Call it after a load and after the
    ''' selection changes, since nothing else in this class refreshes those fields.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#End Region

#Region "Public Property"

    ''' <summary>
    ''' Counts rows in the filled table, not the rows left visible after ViewBy filtering.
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

    ''' <summary>
    ''' Returns the class's own DataSet object. A caller holding it sees the rows change on the next
    ''' load.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsMaterialReceive
        End Get
    End Property

    ''' <summary>
    ''' True except during LoadMaterialReceive's fill.
    ''' </summary>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' Any value other than No sets the design flag.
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
    ''' Builds a connection string and a SELECT statement from the stored fragments. It then refills
    ''' the single table in dsMaterialReceive and binds a fresh DataView to the grid. On failure it
    ''' only shows the exception message.
    ''' </summary>
    Private Sub sbrFillMaterialReceiveGrid()
        'This is only data controlling procedure from the Datagrid
        If mdiBusinessSuite2.USER_ID = "" Then
            ' Picks one of three logins. With no user name, Windows integrated authentication is
            ' used. When the local-admin setting is on, the sa login with its stored password is
            ' used. Otherwise the stored user name and password are used.
            sEagleControlString =
                "Server=" & mdiBusinessSuite2.SERVER_NAME &
                ";DataBase =" & mdiBusinessSuite2.DATABASE &
                ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString =
                "Server=" & mdiBusinessSuite2.SERVER_NAME &
                "; DataBase =" & mdiBusinessSuite2.DATABASE &
                "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD &
                "; "
        Else
            sEagleControlString =
                "Server=" & mdiBusinessSuite2.SERVER_NAME &
                "; DataBase =" & mdiBusinessSuite2.DATABASE &
                "; User ID=" & mdiBusinessSuite2.USER_ID &
                "; Password=" & mdiBusinessSuite2.PASSWORD &
                "; "
        End If

        ' Passed to the adapter closed, so the adapter's Fill opens and closes it itself.
        Dim EagleCnt As New SqlConnection(sEagleControlString)
        Dim sSQL As String
        Dim EagleDAd As SqlDataAdapter

        ' This Find and Sort statement has to be tailormade for Datagrid
        ' Eg. Department incharge of Project field is named as DeptProjInCharge

        'View statment
        sSQL = "SELECT * FROM vMaterialReceive_PurchaseOrder WHERE " & fsFindReceiveID _
            & fsFindReceiveInstID & fsFindDiscrepancyInstID _
            & fsFindReceiveNo & fsFindPurchaseNo _
            & fsFindPurchaseID _
            & fsFindFieldID _
            & fsFindSupplierID _
            & fsFindMaterialID _
            & fsFindPaymentID _
            & fsFindORGANIZATION_ID _
            & fsFindBillOrgID _
            & fsFindReceivePositive _
            & fsFindPurchaseClear _
            & fsFindReadyToBill _
            & fsFindBillDone _
            & fsFindToDebit _
            & fsFindToReturn _
            & fsFindToReplace _
            & fsFindToDispose _
            & fsFindReceivePeriod _
            & " ORDER BY " & osSortMaterialReceive

        ' With only the constructor defaults, the query reads SELECT * FROM
        ' vMaterialReceive_PurchaseOrder WHERE  ReceiveID > 0  ORDER BY  ReceiveID. After
        ' FindBySupplierID = 12 and SortBy = ReceiveDate_Desc, the WHERE part becomes ReceiveID >
        ' 0  AND SupplierID = 12 and the ORDER BY part becomes ReceiveDate DESC.
        EagleDAd = New SqlDataAdapter(sSQL, EagleCnt)

        ' Unbinding first keeps the grid from reacting while the table under it is emptied. If the
        ' fill then fails, the grid stays unbound.
        Me.DataSource = Nothing
        ' Clear drops the rows but keeps the tables and their schema, so the fill below adds rows
        ' to the same named table.
        dsMaterialReceive.Clear()
        Try
            ' The table name must equal the MappingName set in ShowColumn. Otherwise the table
            ' style is not applied, and the grid's columns would no longer line up with the
            ' indices sbrTransferToVariable reads.
            EagleDAd.Fill(dsMaterialReceive, "dtMaterialReceive_PurchaseOrder")
            'use for the above statement, DataGrid Table Name is just random 'chosen
            iRowCount = dsMaterialReceive.Tables("dtMaterialReceive_PurchaseOrder").Rows.Count
            ' A new view starts with an empty RowFilter, so ViewBy choices made before this load
            ' are not applied again until a ViewBy setter runs. The empty filter then differs from
            ' the stored fragments, so sbrViewMaterialReceive does not skip its work.
            dvMaterialReceive = New DataView(dsMaterialReceive.Tables("dtMaterialReceive_PurchaseOrder"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvMaterialReceive.AllowNew = False
            Me.DataSource = dvMaterialReceive
            'iRowCount is required to store the rows retrieved

        Catch eFill As Exception
            ' Only the message is shown. iRowCount keeps its earlier value and the grid stays
            ' unbound.
            MsgBox(eFill.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the cells of the grid's current row into the public fields by column position. When
    ''' there is no current row, or the row's first cell is null, it writes one fixed set of
    ''' defaults instead.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        'This is the Line by Line Transferring. To be transferred To Controls in Parent
        'if have no Control, System can take the value from property directly
        'iRowIndex is to set the current row retrieved
        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no rows. This test then fails and the defaults
        ' at the end are written.
        If iRowIndex >= 0 Then


            'this line checks for NULL value retrieved and not accidentally viewing the retrieved value
            If Not (IsDBNull(Me.Item(iRowIndex, 0))) Then

                'Dim csColumn As String uses to store the current column showing:
                Select Case _ShowColumn

                    ' Every layout reads the same positions, because ShowColumn adds the same
                    ' column styles in the same order for each. Index n here is the n-th column
                    ' added there, hidden columns included.
                    Case Else
                        ' Index 0 is ReceiveID, the same cell tested for null above.
                        piReceiveID = CType(Me.Item(iRowIndex, 0), Integer)
                        piReceiveInstID = CType(Me.Item(iRowIndex, 1), Integer)
                        piPurchaseID = CType(Me.Item(iRowIndex, 2), Integer)
                        piPurchaseInstID = CType(Me.Item(iRowIndex, 3), Integer)
                        piDiscrepancyInstID = CType(Me.Item(iRowIndex, 4), Integer)
                        piSupplierID = CType(Me.Item(iRowIndex, 5), Integer)
                        piMaterialID = CType(Me.Item(iRowIndex, 6), Integer)
                        piQuoteID = CType(Me.Item(iRowIndex, 7), Integer)
                        piPaymentID = CType(Me.Item(iRowIndex, 8), Integer)
                        piEmployeeID = CType(Me.Item(iRowIndex, 9), Integer)
                        piOrganizationID = CType(Me.Item(iRowIndex, 10), Integer)
                        psCompanyNameBranch = CType(Me.Item(iRowIndex, 11), String)
                        psPurchaseNo = CType(Me.Item(iRowIndex, 12), String)
                        psReceiveNo = CType(Me.Item(iRowIndex, 13), String)
                        ' Index 14 is ReceiveDate, displayed with the shared date format but read
                        ' here as a Date.
                        pyReceiveDate = CType(Me.Item(iRowIndex, 14), Date)
                        psMaterialNameNo = CType(Me.Item(iRowIndex, 15), String)
                        pdPurchaseQuantity = CType(Me.Item(iRowIndex, 16), Decimal)
                        pdReceiveQuantity = CType(Me.Item(iRowIndex, 17), Decimal)
                        pdPurchaseBalance = CType(Me.Item(iRowIndex, 18), Decimal)
                        pcMaterialTolerance = CType(Me.Item(iRowIndex, 19), Decimal)
                        psUnitSign = CType(Me.Item(iRowIndex, 20), String)
                        psSymbol = CType(Me.Item(iRowIndex, 21), String)
                        pmReceiveExtended = CType(Me.Item(iRowIndex, 22), Decimal)
                        pmReceiveDiscountSum = CType(Me.Item(iRowIndex, 23), Decimal)
                        ' Index 24 is the PurchaseSurcharge column, which ShowColumn adds with a
                        ' currency format.
                        pmPurchaseSurcharge = CType(Me.Item(iRowIndex, 24), Decimal)
                        pcQuoteTax = CType(Me.Item(iRowIndex, 25), Decimal)
                        pcQuoteGST = CType(Me.Item(iRowIndex, 26), Decimal)
                        ptReceiveNote = CType(Me.Item(iRowIndex, 27), String)
                        psPaymentMode = CType(Me.Item(iRowIndex, 28), String)
                        piPaymentTerm = CType(Me.Item(iRowIndex, 29), Integer)
                        ' Indices 30 to 40 are the check-box columns, added in the order
                        ' ShipToStock, PurchaseClear, DiscrepancyClear, BillDone,
                        ' BillAfterInstClear, PurchaseInstClear, IntangibleItem, ToReturn,
                        ' ToDispose, ToDebit, ToReplace.
                        pbShipToStock = CType(Me.Item(iRowIndex, 30), Boolean)
                        pbPurchaseClear = CType(Me.Item(iRowIndex, 31), Boolean)
                        pbDiscrepancyClear = CType(Me.Item(iRowIndex, 32), Boolean)
                        pbBillDone = CType(Me.Item(iRowIndex, 33), Boolean)
                        pbBillAfterInstClear = CType(Me.Item(iRowIndex, 34), Boolean)
                        pbPurchaseInstClear = CType(Me.Item(iRowIndex, 35), Boolean)
                        pbIntangibleItem = CType(Me.Item(iRowIndex, 36), Boolean)
                        pbToReturn = CType(Me.Item(iRowIndex, 37), Boolean)
                        pbToDispose = CType(Me.Item(iRowIndex, 38), Boolean)
                        pbToDebit = CType(Me.Item(iRowIndex, 39), Boolean)
                        pbToReplace = CType(Me.Item(iRowIndex, 40), Boolean)
                End Select
            Else
                ' Defaults for a row whose ReceiveID cell is null. Identifiers are 0 except
                ' PaymentID and OrganizationID, which are -1; receive quantity is 1 and the date
                ' is today. Passing that -1 to FindByPaymentID or FindByORGANIZATION_ID gives an
                ' exact match on -1, not an empty condition, because -2 is the value that removes
                ' those conditions.
                piReceiveID = 0
                piReceiveInstID = 0
                piPurchaseID = 0
                piPurchaseInstID = 0
                piDiscrepancyInstID = 0
                piSupplierID = 0
                piMaterialID = 0
                piQuoteID = 0
                piPaymentID = -1
                piEmployeeID = 0
                piOrganizationID = -1
                psCompanyNameBranch = ""
                psPurchaseNo = ""
                psReceiveNo = ""
                pyReceiveDate = Today
                psMaterialNameNo = ""
                pdPurchaseQuantity = 0
                pdReceiveQuantity = 1
                pdPurchaseBalance = 0
                pcMaterialTolerance = 0
                psUnitSign = ""
                psSymbol = ""
                pmReceiveExtended = 0
                pmReceiveDiscountSum = 0
                pmPurchaseSurcharge = 0
                pcQuoteTax = 0
                pcQuoteGST = 0
                ptReceiveNote = ""
                psPaymentMode = ""
                piPaymentTerm = 0
                pbShipToStock = False
                pbPurchaseClear = False
                pbDiscrepancyClear = False
                pbBillDone = False
                pbBillAfterInstClear = False
                pbPurchaseInstClear = False
                pbIntangibleItem = False
                pbToReturn = False
                pbToDispose = False
                pbToDebit = False
                pbToReplace = False
            End If
        Else
            ' Same defaults as the null-cell case, written when the grid has no current row.
            piReceiveID = 0
            piReceiveInstID = 0
            piPurchaseID = 0
            piPurchaseInstID = 0
            piDiscrepancyInstID = 0
            piSupplierID = 0
            piMaterialID = 0
            piQuoteID = 0
            piPaymentID = -1
            piEmployeeID = 0
            piOrganizationID = -1
            psCompanyNameBranch = ""
            psPurchaseNo = ""
            psReceiveNo = ""
            pyReceiveDate = Today
            psMaterialNameNo = ""
            pdPurchaseQuantity = 0
            pdReceiveQuantity = 1
            pdPurchaseBalance = 0
            pcMaterialTolerance = 0
            psUnitSign = ""
            psSymbol = ""
            pmReceiveExtended = 0
            pmReceiveDiscountSum = 0
            pmPurchaseSurcharge = 0
            pcQuoteTax = 0
            pcQuoteGST = 0
            ptReceiveNote = ""
            psPaymentMode = ""
            piPaymentTerm = 0
            pbShipToStock = False
            pbPurchaseClear = False
            pbDiscrepancyClear = False
            pbBillDone = False
            pbBillAfterInstClear = False
            pbPurchaseInstClear = False
            pbIntangibleItem = False
            pbToReturn = False
            pbToDispose = False
            pbToDebit = False
            pbToReplace = False
        End If

    End Sub

    ''' <summary>
    ''' Reapplies the joined ViewBy fragments to the loaded view. It returns early when the filter
    ''' text is unchanged and the view is already bound. Otherwise it unbinds, sets RowFilter and
    ''' rebinds, so the grid redraws with only the matching rows.
    ''' </summary>
    Private Sub sbrViewMaterialReceive()
        'THis is used to Change View without going to database
        If dvMaterialReceive.RowFilter = vsFilterReceiveInstID & vsFilterPurchaseInstID & vsFilterCategoryID & vsFilterMaterialID & vsFilterMaterialNameNo AndAlso Me.DataSource Is dvMaterialReceive Then Exit Sub
        Me.DataSource = Nothing
        dvMaterialReceive.RowFilter = vsFilterReceiveInstID & vsFilterPurchaseInstID _
            & vsFilterCategoryID & vsFilterMaterialID & vsFilterMaterialNameNo
        Me.DataSource = dvMaterialReceive
    End Sub

    ''' <summary>
    ''' Unlike the other Find fragments this one has no AND, because it comes straight after WHERE,
    ''' so each case yields a condition. 0 keeps every positive ID, -2 keeps ID 0, -3 keeps zero and
    ''' above, and any other value keeps that exact ID; for example, 57 gives ReceiveID = 57.
    ''' </summary>
    Public WriteOnly Property FindByReceiveID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindReceiveID = " ReceiveID > 0 "
                Case -2
                    fsFindReceiveID = " ReceiveID = 0 "
                Case -3
                    fsFindReceiveID = " ReceiveID >= 0 "
                Case Else
                    fsFindReceiveID = " ReceiveID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition, -2 keeps ReceiveInstID 0, -3 keeps values above 0, and any other
    ''' value keeps that exact ID. The DiscrepancyInstID, PurchaseID, FieldID, SupplierID and
    ''' MaterialID setters use the same codes.
    ''' </summary>
    Public WriteOnly Property FindByReceiveInstID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindReceiveInstID = ""
                Case -2
                    fsFindReceiveInstID = " AND ReceiveInstID =0 "
                Case -3
                    fsFindReceiveInstID = " AND ReceiveInstID >0 "
                Case Else
                    fsFindReceiveInstID = " AND ReceiveInstID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same codes as FindByReceiveInstID. For example, 8 gives AND DiscrepancyInstID = 8.
    ''' </summary>
    Public WriteOnly Property FindByDiscrepancyInstID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindDiscrepancyInstID = ""
                Case -2
                    fsFindDiscrepancyInstID = " AND DiscrepancyInstID =0 "
                Case -3
                    fsFindDiscrepancyInstID = " AND DiscrepancyInstID >0 "
                Case Else
                    fsFindDiscrepancyInstID = " AND DiscrepancyInstID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' An empty string removes the condition. Otherwise single quotes are doubled inside an N'...'
    ''' Unicode literal, so A'1 becomes AND ReceiveNo = N'A''1'.
    ''' </summary>
    Public WriteOnly Property FindByReceiveNo() As String
        Set(ByVal sNo As String)
            If sNo <> "" Then
                fsFindReceiveNo = " AND ReceiveNo = N'" & sNo.Replace("'", "''") & "'"
            Else
                fsFindReceiveNo = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same quoting as FindByReceiveNo, written against the PurchaseNo column.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseNo() As String
        Set(ByVal sNo As String)
            If sNo <> "" Then
                fsFindPurchaseNo = " AND PurchaseNo = N'" & sNo.Replace("'", "''") & "'"
            Else
                fsFindPurchaseNo = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition; -2 and -3 select zero or positive PurchaseID.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindPurchaseID = ""
                Case -2
                    fsFindPurchaseID = " AND PurchaseID =0 "
                Case -3
                    fsFindPurchaseID = " AND PurchaseID >0 "
                Case Else
                    fsFindPurchaseID = " AND PurchaseID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition; -2 and -3 select zero or positive FieldID.
    ''' </summary>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindFieldID = ""
                Case -2
                    fsFindFieldID = " AND FieldID =0 "
                Case -3
                    fsFindFieldID = " AND FieldID >0 "
                Case Else
                    fsFindFieldID = " AND FieldID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition; -2 and -3 select zero or positive SupplierID.
    ''' </summary>
    Public WriteOnly Property FindBySupplierID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindSupplierID = ""
                Case -2
                    fsFindSupplierID = " AND SupplierID =0 "
                Case -3
                    fsFindSupplierID = " AND SupplierID >0 "
                Case Else
                    fsFindSupplierID = " AND SupplierID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition; -2 and -3 select zero or positive MaterialID.
    ''' </summary>
    Public WriteOnly Property FindByMaterialID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case 0
                    fsFindMaterialID = ""
                Case -2
                    fsFindMaterialID = " AND MaterialID =0 "
                Case -3
                    fsFindMaterialID = " AND MaterialID >0 "
                Case Else
                    fsFindMaterialID = " AND MaterialID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Here 0 is a real value. Any value of 0 or above matches exactly, -2 removes the condition
    ''' and -3 keeps IDs above 0. Other negatives also match exactly, so the -1 default from
    ''' sbrTransferToVariable gives AND PaymentID = -1.
    ''' </summary>
    Public WriteOnly Property FindByPaymentID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case Is >= 0
                    fsFindPaymentID = " AND PaymentID = " & iID
                Case -2
                    fsFindPaymentID = ""
                Case -3
                    fsFindPaymentID = " AND PaymentID >0 "
                Case Else
                    fsFindPaymentID = " AND PaymentID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same codes as FindByPaymentID, written against the OrganizationID column: 0 matches
    ''' OrganizationID 0 and -2 removes the condition.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & iID
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same codes as FindByPaymentID, written against the BillOrgID column.
    ''' </summary>
    Public WriteOnly Property FindByBillOrgID() As Integer
        Set(ByVal iID As Integer)
            Select Case iID
                Case Is >= 0
                    fsFindBillOrgID = " AND BillOrgID = " & iID
                Case -2
                    fsFindBillOrgID = ""
                Case -3
                    fsFindBillOrgID = " AND BillOrgID >0 "
                Case Else
                    fsFindBillOrgID = " AND BillOrgID = " & iID
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition. No keeps receipts with zero or negative quantity, and Yes keeps
    ''' positive ones.
    ''' </summary>
    Public WriteOnly Property FindByReceivePositive() As eBoolean
        Set(ByVal eYN As eBoolean)
            Select Case eYN
                Case eBoolean.No                ' Finding Qty <= 0
                    fsFindReceivePositive = " AND ReceiveQuantity <= 0 "
                Case eBoolean.Yes               ' Finding Qty > 0
                    fsFindReceivePositive = " AND ReceiveQuantity > 0 "
                Case Else
                    fsFindReceivePositive = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition; No and Yes match PurchaseClear 0 and 1.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseClear() As eBoolean
        Set(ByVal eYN As eBoolean)
            Select Case eYN
                Case eBoolean.No                ' Finding PurchaseClear not equal 1
                    fsFindPurchaseClear = " AND PurchaseClear = 0 "
                Case eBoolean.Yes               ' Finding PurchaseClear equal 1
                    fsFindPurchaseClear = " AND PurchaseClear = 1 "
                Case Else
                    fsFindPurchaseClear = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' No keeps rows with BillAfterInstClear set but PurchaseInstClear not yet set. Yes keeps rows
    ''' with both set, or with BillAfterInstClear not set. For rows holding only 0 or 1 in both
    ''' columns, every row falls under exactly one of No and Yes.
    ''' </summary>
    Public WriteOnly Property FindByReadyToBill() As eBoolean
        Set(ByVal eYN As eBoolean)
            Select Case eYN
                Case eBoolean.No                ' Finding ReadyToBill not equal 1
                    fsFindReadyToBill = " AND (BillAfterInstClear = 1 AND PurchaseInstClear = 0) "
                Case eBoolean.Yes              ' Finding ReadyToBill equal 1
                    fsFindReadyToBill = " AND ((BillAfterInstClear = 1 AND PurchaseInstClear = 1) OR (BillAfterInstClear = 0)) "
                Case Else
                    fsFindReadyToBill = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition; No and Yes match BillDone 0 and 1.
    ''' </summary>
    Public WriteOnly Property FindByBillDone() As eBoolean
        Set(ByVal eYN As eBoolean)
            Select Case eYN
                Case eBoolean.No                ' Finding BillDone not equal 1
                    fsFindBillDone = " AND BillDone = 0 "
                Case eBoolean.Yes               ' Finding BillDone equal 1
                    fsFindBillDone = " AND BillDone = 1 "
                Case Else
                    fsFindBillDone = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition; No and Yes match ToDebit 0 and 1.
    ''' </summary>
    Public WriteOnly Property FindByToDebit() As eBoolean
        Set(ByVal eYN As eBoolean)
            Select Case eYN
                Case eBoolean.No                ' Finding ToDebit not equal 1
                    fsFindToDebit = " AND ToDebit = 0 "
                Case eBoolean.Yes               ' Finding ToDebit equal 1
                    fsFindToDebit = " AND ToDebit = 1 "
                Case Else
                    fsFindToDebit = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition; No and Yes match ToReturn 0 and 1.
    ''' </summary>
    Public WriteOnly Property FindByToReturn() As eBoolean
        Set(ByVal eNO As eBoolean)
            Select Case eNO
                Case eBoolean.No                ' Finding ToReturn not equal 1
                    fsFindToReturn = " AND ToReturn = 0 "
                Case eBoolean.Yes               ' Finding ToReturn equal 1
                    fsFindToReturn = " AND ToReturn = 1 "
                Case Else
                    fsFindToReturn = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition; No and Yes match ToReplace 0 and 1.
    ''' </summary>
    Public WriteOnly Property FindByToReplace() As eBoolean
        Set(ByVal eNO As eBoolean)
            Select Case eNO
                Case eBoolean.No                ' Finding ToReplace not equal 1
                    fsFindToReplace = " AND ToReplace = 0 "
                Case eBoolean.Yes               ' Finding ToReplace equal 1
                    fsFindToReplace = " AND ToReplace = 1 "
                Case Else
                    fsFindToReplace = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None removes the condition; No and Yes match ToDispose 0 and 1.
    ''' </summary>
    Public WriteOnly Property FindByToDispose() As eBoolean
        Set(ByVal eYN As eBoolean)
            Select Case eYN
                Case eBoolean.No                ' Finding ToDispose not equal 1
                    fsFindToDispose = " AND ToDispose = 0 "
                Case eBoolean.Yes               ' Finding ToDispose equal 1
                    fsFindToDispose = " AND ToDispose = 1 "
                Case Else
                    fsFindToDispose = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Sets a single-day period that replaces any range in the shared period fragment, and
    ''' CDate(Nothing) clears it. The stored from and till dates are reset, so a later From or Till
    ''' setter does not pick up a bound from an earlier range.
    ''' </summary>
    Public WriteOnly Property FindByReceiveDate() As Date
        Set(ByVal yDate As Date)
            _FindByReceiveDate = yDate
            If yDate <> CDate(Nothing) Then
                fsFindReceivePeriod = " AND ReceiveDate = '" & yDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindReceivePeriod = ""
            End If
            _FindFromReceiveDate = CDate(Nothing)
            _FindTillReceiveDate = CDate(Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Builds a BETWEEN range from this date and the stored till date. An unset till date becomes
    ''' the fixed upper bound, and a set till date earlier than this date is pulled up to it. For
    ''' example, with the till date on the 5th, a from date on the 10th gives BETWEEN the 10th AND
    ''' the 10th.
    ''' </summary>
    Public WriteOnly Property FindFromReceiveDate() As Date
        Set(ByVal yDate As Date)
            _FindFromReceiveDate = yDate
            If yDate <> CDate(Nothing) Then

                ' An unset till date is the minimum Date, so it is always below a real from date.
                ' That is why the unset check sits inside this comparison.
                If _FindTillReceiveDate < _FindFromReceiveDate Then
                    If _FindTillReceiveDate = CDate(Nothing) Then
                        _FindTillReceiveDate = #12/31/2078#
                    Else
                        _FindTillReceiveDate = _FindFromReceiveDate
                    End If
                End If

                fsFindReceivePeriod = " AND ReceiveDate BETWEEN '" & _FindFromReceiveDate.Date.ToString("yyy-MM-dd") & "'" _
                    & " AND '" & _FindTillReceiveDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                ' Clearing the from date drops the period but keeps the stored till date for a
                ' later From setter.
                fsFindReceivePeriod = ""
            End If
            ' A range replaces any single-day search.
            _FindByReceiveDate = CType(Nothing, Date)
        End Set
    End Property

    ''' <summary>
    ''' Mirrors FindFromReceiveDate. An unset from date becomes the fixed lower bound, and a from
    ''' date after this till date is pulled down to it. Whichever of the two setters runs last, the
    ''' range ends with the from date not after the till date.
    ''' </summary>
    Public WriteOnly Property FindTillReceiveDate() As Date
        Set(ByVal yDate As Date)
            _FindTillReceiveDate = yDate
            If yDate <> CDate(Nothing) Then
                ' The explicit unset test is needed here, because an unset from date, being the
                ' minimum Date, is never greater than the till date.
                If _FindFromReceiveDate > _FindTillReceiveDate OrElse _FindFromReceiveDate = CDate(Nothing) Then
                    If _FindFromReceiveDate = CDate(Nothing) Then
                        _FindFromReceiveDate = #1/1/1920#
                    Else
                        _FindFromReceiveDate = _FindTillReceiveDate
                    End If
                End If
                fsFindReceivePeriod = " AND ReceiveDate BETWEEN '" & _FindFromReceiveDate.Date.ToString("yyy-MM-dd") & "'" _
                    & " AND '" & _FindTillReceiveDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                ' Clearing the till date drops the period but keeps the stored from date.
                fsFindReceivePeriod = ""
            End If
            _FindByReceiveDate = CType(Nothing, Date)
        End Set
    End Property

    ''' <summary>
    ''' Applies at once to the loaded rows, without a new query; 0 or below shows every row with
    ''' ReceiveInstID above 0. For example, this set to 0 and ViewByMaterialID set to 7 give the
    ''' RowFilter ReceiveInstID &gt;0  AND MaterialID = 7.
    ''' </summary>
    Public WriteOnly Property ViewByReceiveInstID() As Integer
        Set(ByVal iID As Integer)
            If iID > 0 Then
                vsFilterReceiveInstID = "ReceiveInstID = " & iID.ToString
            Else
                vsFilterReceiveInstID = "ReceiveInstID >0 "
            End If
            Call sbrViewMaterialReceive()
        End Set
    End Property

    ''' <summary>
    ''' 0 or below removes this part of the row filter, which then takes effect at once.
    ''' </summary>
    Public WriteOnly Property ViewByPurchaseInstID() As Integer
        Set(ByVal iID As Integer)
            If iID > 0 Then
                vsFilterPurchaseInstID = " AND PurchaseInstID = " & iID.ToString
            Else
                vsFilterPurchaseInstID = ""
            End If
            Call sbrViewMaterialReceive()
        End Set
    End Property

    ''' <summary>
    ''' 0 or below removes this part of the row filter, which then takes effect at once.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal iID As Integer)
            If iID > 0 Then
                vsFilterCategoryID = " AND CategoryID = " & iID.ToString
            Else
                vsFilterCategoryID = ""
            End If
            Call sbrViewMaterialReceive()
        End Set
    End Property

    ''' <summary>
    ''' 0 or below removes this part of the row filter, which then takes effect at once.
    ''' </summary>
    Public WriteOnly Property ViewByMaterialID() As Integer
        Set(ByVal iID As Integer)
            If iID > 0 Then
                vsFilterMaterialID = " AND MaterialID = " & iID.ToString
            Else
                vsFilterMaterialID = ""
            End If
            Call sbrViewMaterialReceive()
        End Set
    End Property

    ''' <summary>
    ''' Brackets, asterisks and percent signs are each wrapped in brackets so that DataView LIKE
    ''' treats them as literal characters, and single quotes are then doubled. For example, 50%
    ''' becomes MaterialNameNo LIKE '%50[%]%', which matches names containing the text 50%.
    ''' </summary>
    Public WriteOnly Property ViewByMaterialNameNo() As String
        Set(ByVal sName As String)
            If sName <> "" Then
                vsFilterMaterialNameNo = " AND MaterialNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(sName, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterMaterialNameNo = ""
            End If
            Call sbrViewMaterialReceive()
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores ORDER BY text for the next load, so the loaded rows keep their order
    ''' until LoadMaterialReceive runs again. The getter returns the last value set and defaults to
    ''' ReceiveID.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ReceiveID
                    osSortMaterialReceive = " ReceiveID "
                Case eSortOrder.ReceiveID_Desc
                    osSortMaterialReceive = " ReceiveID DESC "
                Case eSortOrder.ReceiveDate
                    osSortMaterialReceive = " ReceiveDate "
                Case eSortOrder.ReceiveDate_Desc
                    osSortMaterialReceive = " ReceiveDate DESC "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the grid's only table style for the chosen layout. Column widths are worked out
    ''' from the grid's width at the moment this is set, so after a resize they change only if this
    ''' is set again.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            TableStyles.Clear()
            ' The mapping name must match the table name used by the fill, or the grid ignores
            ' this style.
            Dim ColoursTableStyle As New DataGridTableStyle
            With ColoursTableStyle
                .MappingName = "dtMaterialReceive_PurchaseOrder"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header-click sorting is switched off only in the ReceiveRecord layout.
                If _ShowColumn = eGridStyle.ReceiveRecord_Auto Then .AllowSorting = False
            End With

            ' Every column starts at width 0, which hides it but keeps its position. The selected
            ' layout below widens only some of them.
            Dim iReceiveID As New DataGridTextBoxColumn
            With iReceiveID
                .MappingName = "ReceiveID"
                .HeaderText = "RecID"
                .Width = 0
            End With
            Dim iReceiveInstID As New DataGridTextBoxColumn
            With iReceiveInstID
                .MappingName = "ReceiveInstID"
                .HeaderText = "RecIID"
                .Width = 0
            End With
            Dim iDiscrepancyInstID As New DataGridTextBoxColumn
            With iDiscrepancyInstID
                .MappingName = "DiscrepancyInstID"
                .HeaderText = "DisIID"
                .Width = 0
            End With
            Dim iPurchaseID As New DataGridTextBoxColumn
            With iPurchaseID
                .MappingName = "PurchaseID"
                .HeaderText = "PurID"
                .Width = 0
            End With
            Dim iPurchaseInstID As New DataGridTextBoxColumn
            With iPurchaseInstID
                .MappingName = "PurchaseInstID"
                .HeaderText = "PurIID"
                .Width = 0
            End With
            Dim iSupplierID As New DataGridTextBoxColumn
            With iSupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0
            End With
            Dim iMaterialID As New DataGridTextBoxColumn
            With iMaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                .Width = 0
            End With
            Dim iCurrencyID As New DataGridTextBoxColumn
            With iCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With
            Dim iQuoteID As New DataGridTextBoxColumn
            With iQuoteID
                .MappingName = "QuoteID"
                .HeaderText = "QuoID"
                .Width = 0
            End With
            Dim iPaymentID As New DataGridTextBoxColumn
            With iPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With
            Dim iEmployeeID As New DataGridTextBoxColumn
            With iEmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            Dim iOrganizationID As New DataGridTextBoxColumn
            With iOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With
            Dim psReceiveNo As New DataGridTextBoxColumn
            With psReceiveNo
                .MappingName = "ReceiveNo"
                .HeaderText = "Sup DO No"
                .Width = 0
            End With
            Dim ptReceiveDate As New DataGridTextBoxColumn
            With ptReceiveDate
                .MappingName = "ReceiveDate"
                .HeaderText = "Rec Date"
                ' Display formats come from shared settings on mdiBusinessSuite2 and change how
                ' cells look, not the values sbrTransferToVariable reads.
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            Dim psDiscrepancyNo As New DataGridTextBoxColumn
            With psDiscrepancyNo
                .MappingName = "DiscrepancyNo"
                .HeaderText = "Discrep. No"
                .Width = 0
            End With
            Dim pmReceiveExtended As New DataGridTextBoxColumn
            With pmReceiveExtended
                .MappingName = "ReceiveExtended"
                .HeaderText = "Extended"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            Dim pmReceiveDiscountSum As New DataGridTextBoxColumn
            With pmReceiveDiscountSum
                .MappingName = "ReceiveDiscountSum"
                .HeaderText = "Gross"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            Dim pdReceiveQuantity As New DataGridTextBoxColumn
            With pdReceiveQuantity
                .MappingName = "ReceiveQuantity"
                .HeaderText = "Rec Qty"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim psPurchaseNo As New DataGridTextBoxColumn
            With psPurchaseNo
                .MappingName = "PurchaseNo"
                .HeaderText = "PO No"
                .Width = 0
            End With
            Dim pdPurchaseQuantity As New DataGridTextBoxColumn
            With pdPurchaseQuantity
                .MappingName = "PurchaseQuantity"
                .HeaderText = "Pur Qty"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim pdClearQuantity As New DataGridTextBoxColumn
            With pdClearQuantity
                .MappingName = "ClearQuantity"
                .HeaderText = "Clr Qty"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim pdPurchaseBalance As New DataGridTextBoxColumn
            With pdPurchaseBalance
                .MappingName = "PurchaseBalance"
                .HeaderText = "Pur Bal"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            Dim pcMaterialTolerance As New DataGridTextBoxColumn
            With pcMaterialTolerance
                .MappingName = "MaterialTolerance"
                .HeaderText = "Tol"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            Dim psCompanyNameBranch As New DataGridTextBoxColumn
            With psCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With
            Dim psMaterialNameNo As New DataGridTextBoxColumn
            With psMaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With
            Dim psUnitSign As New DataGridTextBoxColumn
            With psUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With
            Dim psReceiveNote As New DataGridTextBoxColumn
            With psReceiveNote
                .MappingName = "ReceiveNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            Dim psSymbol As New DataGridTextBoxColumn
            With psSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            Dim pmPurchaseCost As New DataGridTextBoxColumn
            With pmPurchaseCost
                .MappingName = "PurchaseCost"
                .HeaderText = "Cost"
                .Format = mdiBusinessSuite2.FORMAT_UNIT_COST
                .Width = 0
            End With
            Dim pcQuoteTax As New DataGridTextBoxColumn
            With pcQuoteTax
                .MappingName = "QuoteTax"
                .HeaderText = "Duty"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            Dim pcQuoteGST As New DataGridTextBoxColumn
            With pcQuoteGST
                .MappingName = "QuoteGST"
                .HeaderText = "VAT"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            Dim pcPurchaseCharge As New DataGridTextBoxColumn
            With pcPurchaseCharge
                .MappingName = "PurchaseCharge"
                .HeaderText = "Chrg"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            Dim pmPurchaseFee As New DataGridTextBoxColumn
            With pmPurchaseFee
                .MappingName = "PurchaseFee"
                .HeaderText = "Fee"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            Dim pcPurchaseDiscount As New DataGridTextBoxColumn
            With pcPurchaseDiscount
                .MappingName = "PurchaseDiscount"
                .HeaderText = "Discount"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With
            Dim pcPurchaseSurcharge As New DataGridTextBoxColumn
            With pcPurchaseSurcharge
                .MappingName = "PurchaseSurcharge"
                .HeaderText = "Surcharge"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            Dim psPaymentMode As New DataGridTextBoxColumn
            With psPaymentMode
                .MappingName = "PaymentMode"
                .HeaderText = "Payment Mode"
                .Width = 0
            End With
            Dim ppPaymentTerm As New DataGridTextBoxColumn
            With ppPaymentTerm
                .MappingName = "PaymentTerm"
                .HeaderText = "Term"
                .Width = 0
            End With
            Dim pbShipToStock As New DataGridBoolColumn
            With pbShipToStock
                .MappingName = "ShipToStock"
                .HeaderText = "STS"
                .Width = 0
            End With
            Dim pbPurchaseClear As New DataGridBoolColumn
            With pbPurchaseClear
                .MappingName = "PurchaseClear"
                .HeaderText = "Pur Clr"
                .Width = 0
            End With
            Dim pbDiscrepancyClear As New DataGridBoolColumn
            With pbDiscrepancyClear
                .MappingName = "DiscrepancyClear"
                .HeaderText = "Dis Clr"
                .Width = 0
            End With
            Dim pbBillDone As New DataGridBoolColumn
            With pbBillDone
                .MappingName = "BillDone"
                .HeaderText = "Billed"
                .Width = 0
            End With
            Dim pbBillAfterInstClear As New DataGridBoolColumn
            With pbBillAfterInstClear
                .MappingName = "BillAfterInstClear"
                .HeaderText = "BAPOC"
                .Width = 0
            End With
            Dim pbPurchaseInstClear As New DataGridBoolColumn
            With pbPurchaseInstClear
                .MappingName = "PurchaseInstClear"
                .HeaderText = "PO Clr"
                .Width = 0
            End With
            Dim pbIntangibleItem As New DataGridBoolColumn
            With pbIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With
            Dim pbToDebit As New DataGridBoolColumn
            With pbToDebit
                .MappingName = "ToDebit"
                .HeaderText = "Debit"
                .Width = 0
            End With
            Dim pbToReturn As New DataGridBoolColumn
            With pbToReturn
                .MappingName = "ToReturn"
                .HeaderText = "Return"
                .Width = 0
            End With
            Dim pbToReplace As New DataGridBoolColumn
            With pbToReplace
                .MappingName = "ToReplace"
                .HeaderText = "Replace"
                .Width = 0
            End With
            Dim pbToDispose As New DataGridBoolColumn
            With pbToDispose
                .MappingName = "ToDispose"
                .HeaderText = "Dispose"
                .Width = 0
            End With
            With ColoursTableStyle.GridColumnStyles
                'For each new Collection, All Columns have to be inserted in Collection
                'Collection to contain Width = 0 and Alignment checking
                'Different Collection = Different Width Alignment Checking
                Select Case _ShowColumn
                    ' The width left after the row header and the three 40-pixel check columns is
                    ' split 55/15/15/15. For example, a grid 600 wide leaves 600 - 57 - 120 = 423,
                    ' so Material gets 232.65, stored as 233 in the integer Width, and each 15
                    ' percent column gets 63.45, stored as 63.
                    Case eGridStyle.MaterialReceive_Auto
                        psMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 120) * 0.55
                        With pdReceiveQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With pdPurchaseBalance
                            .Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        psUnitSign.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                        With pbShipToStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With pbPurchaseClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With pbBillDone
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' The 80 covers the Sym and Pur Clr columns at 40 each. The shares
                    ' 15/45/15/10/15 add up to the whole remainder.
                    Case eGridStyle.SupplierBill_Auto
                        psReceiveNo.Width = (Me.Width - iRowHeaderWidth - 80) * 0.15
                        psMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 80) * 0.45
                        With pdReceiveQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 80) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        psUnitSign.Width = (Me.Width - iRowHeaderWidth - 80) * 0.1
                        With psSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With pmReceiveDiscountSum
                            .Width = (Me.Width - iRowHeaderWidth - 80) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With pbPurchaseClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' The 190 covers the 70-pixel date column and three 40-pixel check columns.
                    ' The six shares add up to 1.
                    Case eGridStyle.MaterialReceiveQuery_Auto
                        psPurchaseNo.Width = (Me.Width - iRowHeaderWidth - 190) * 0.1
                        psReceiveNo.Width = (Me.Width - iRowHeaderWidth - 190) * 0.125
                        ptReceiveDate.Width = 70
                        With pdReceiveQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 190) * 0.125
                            .Alignment = HorizontalAlignment.Right
                        End With
                        psMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 190) * 0.425
                        With pdPurchaseBalance
                            .Width = (Me.Width - iRowHeaderWidth - 190) * 0.125
                            .Alignment = HorizontalAlignment.Right
                        End With
                        psUnitSign.Width = (Me.Width - iRowHeaderWidth - 190) * 0.1
                        With pbShipToStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With pbPurchaseClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With pbBillDone
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' The 150 covers the date column and two check columns. The remainder is split
                    ' 40/40/20.
                    Case eGridStyle.ReceiveRecord_Auto
                        psReceiveNo.Width = (Me.Width - iRowHeaderWidth - 150) * 0.4
                        ptReceiveDate.Width = 70
                        With pdReceiveQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 150) * 0.4
                            .Alignment = HorizontalAlignment.Right
                        End With
                        psUnitSign.Width = (Me.Width - iRowHeaderWidth - 150) * 0.2
                        With pbShipToStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With pbBillDone
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' No fixed-width column here, so only the row header is subtracted. The
                    ' remainder is split 15/40/20/25.
                    Case eGridStyle.ReceiveDiscrepancy_Auto
                        psReceiveNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.15
                        psMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.4
                        With pdReceiveQuantity
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        psReceiveNote.Width = (Me.Width - iRowHeaderWidth - 0) * 0.25
                End Select
                ' This order fixes the cell indices read by sbrTransferToVariable, from index 0
                ' for ReceiveID to index 40 for ToReplace. Inserting, removing or reordering a
                ' column here shifts every later index there.
                .Add(iReceiveID)
                .Add(iReceiveInstID)
                .Add(iPurchaseID)
                .Add(iPurchaseInstID)
                .Add(iDiscrepancyInstID)
                .Add(iSupplierID)
                .Add(iMaterialID)
                .Add(iQuoteID)
                .Add(iPaymentID)
                .Add(iEmployeeID)
                .Add(iOrganizationID)
                .Add(psCompanyNameBranch)
                .Add(psPurchaseNo)
                .Add(psReceiveNo)
                .Add(ptReceiveDate)
                .Add(psMaterialNameNo)
                .Add(pdPurchaseQuantity)
                .Add(pdReceiveQuantity)
                .Add(pdPurchaseBalance)
                .Add(pcMaterialTolerance)
                .Add(psUnitSign)
                .Add(psSymbol)
                .Add(pmReceiveExtended)
                .Add(pmReceiveDiscountSum)
                .Add(pcPurchaseSurcharge)
                .Add(pcQuoteTax)
                .Add(pcQuoteGST)
                .Add(psReceiveNote)
                .Add(psPaymentMode)
                .Add(ppPaymentTerm)
                .Add(pbShipToStock)
                .Add(pbPurchaseClear)
                .Add(pbDiscrepancyClear)
                .Add(pbBillDone)
                .Add(pbBillAfterInstClear)
                .Add(pbPurchaseInstClear)
                .Add(pbIntangibleItem)
                .Add(pbToReturn)
                .Add(pbToDispose)
                .Add(pbToDebit)
                .Add(pbToReplace)
            End With
            ' TableStyles was cleared first, so only this style exists for the table name. Setting
            ' ShowColumn again replaces the layout instead of adding a second one.
            TableStyles.Add(ColoursTableStyle)
        End Set
    End Property

#End Region


End Class
