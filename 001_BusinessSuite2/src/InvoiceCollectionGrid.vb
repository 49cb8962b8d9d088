' Shows invoice installment rows from vCustomerInvoiceInstruction in a read-only grid and hands
' the selected row to callers through public fields. Callers set the FindBy* properties and
' SortBy, which build WHERE and ORDER BY fragments, then call LoadInvoiceCollection to query SQL
' Server and bind the rows. The ViewBy* properties narrow the loaded rows in memory through the
' DataView's RowFilter, without a new query. ShowColumn must be set so the grid's column order
' matches the cell indices that TransferToVariable reads.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports NebulaClassLibrary.BaseProcedure
''' <summary>
''' A DataGrid whose query is built from filter fragments held in fields and reused by every later
''' load until a property changes them.
''' </summary>
Public Class InvoiceCollectionGrid
    Inherits DataGrid

#Region "Common Function Code"
    Private components As System.ComponentModel.IContainer
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Row count of the last fill; it is set to 0 when the fill throws.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Grid row last read by TransferToVariable, or -1 when no row was current.
    ''' </summary>
    Private iRowIndex As Integer

    ''' <summary>
    ''' False only while LoadInvoiceCollection runs, so code that runs during the fill, such as
    ''' handlers of events raised by rebinding, can tell a load is in progress.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean
    Private sEagleControlString As String
    ''' <summary>
    ''' Each fill replaces this view with a new one, so any RowFilter set earlier by the ViewBy*
    ''' properties is dropped after a reload until one of them is set again.
    ''' </summary>
    Private dvInvoiceCollection As New DataView
    Private dsInvoiceCollection As New DataSet

    ''' <summary>
    ''' Width in pixels held back for the row header when ShowColumn shares out the width left for
    ''' the sized columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57
#End Region

#Region "Overridable Variable"
    ''' <summary>
    ''' Set by TransferToVariable from the current row, or to defaults when no valid row is current.
    ''' </summary>
    Public piInvoiceInstID As Integer
    Public piCurrencyID As Integer
    Public psInvoiceNo As String
    Public ptInvoiceRemark As String
    Public pyInvoiceDate As DateTime
    Public pyCollectionDate As DateTime
    Public pmInvoiceInstAmount As Decimal
    Public pmInvoiceInstReceived As Decimal
    Public pmInvoiceInstBalance As Decimal
#End Region

#Region "Find Variable"
    ''' <summary>
    ''' SQL fragments joined in this order after WHERE. Only the InvoiceInstID fragment has no
    ''' leading AND, so it must never be empty. Fragments never set are Nothing, and VB
    ''' concatenation treats Nothing as an empty string.
    ''' </summary>
    Private fsFindInvoiceInstID As String
    Private fsFindFieldID As String
    Private fsFindCustomerID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindInvoiceNo As String
    Private fsFindInvoiceInstPrint As String
    Private fsFindCollectionDone As String

    ''' <summary>
    ''' The By, From and Till setters all write this one fragment, so whichever invoice-date setter
    ''' ran last decides the date filter.
    ''' </summary>
    Private fsFindInvoicePeriod As String
    Private _FindByInvoiceDate As Date
    Private _FindFromInvoiceDate As Date
    Private _FindTillInvoiceDate As Date

    Private fsFindCollectionPeriod As String
    Private _FindByCollectionDate As Date
    Private _FindFromCollectionDate As Date
    Private _FindTillCollectionDate As Date
#End Region

#Region "View Variable"
    ''' <summary>
    ''' RowFilter parts for the in-memory view. The ID part opens the expression, and the date part
    ''' starts with AND or is empty.
    ''' </summary>
    Private vsFilterInvoiceInstID As String
    Private vsFilterCollectionPeriod As String
    Private _ViewByCollectionDate As Date
    Private _ViewFromCollectionDate As Date
    Private _ViewTillCollectionDate As Date
#End Region

#Region "Sort Variable"
    ''' <summary>
    ''' ORDER BY text for the next load, set through SortBy.
    ''' </summary>
    Dim osSortInvoiceCollection As String

    Private _SortBy As eSortOrder
#End Region

#Region "Grid Variable"
    Dim GridStyle As String
    Dim csColumn As String
    ''' <summary>
    ''' The column layout chosen through ShowColumn. TransferToVariable reads cell indices that
    ''' depend on it.
    ''' </summary>
    Private _ShowColumn As eGridStyle
#End Region

#Region "Enum"
    ''' <summary>
    ''' None leaves a flag filter off, while Yes and No filter on 1 and 0.
    ''' </summary>
    Public Enum eBoolean As Integer
        None = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum eDesign As Integer
        No = 0
        Yes = 1
    End Enum

    Public Enum eGridStyle As Integer
        InvoiceCollection_Auto = 0
    End Enum

    ''' <summary>
    ''' Each member picks one column and direction in the SortBy setter.
    ''' </summary>
    Public Enum eSortOrder As Integer
        InvoiceInstID = 0
        InvoiceInstID_Desc = 1
        InvoiceDate = 2
        InvoiceDate_Desc = 3
        CollectionDate = 4
        CollectionDate_Desc = 5
    End Enum
#End Region

    ''' <summary>
    ''' Seeds the WHERE anchor, the sort and the view filter, so a load or view change made before
    ''' any property is set still gives valid SQL and a valid RowFilter.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fsFindInvoiceInstID = " InvoiceInstID > 0 "
        osSortInvoiceCollection = " InvoiceInstID "
        vsFilterInvoiceInstID = "InvoiceInstID >0 "
    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "InitializeComponent"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'InvoiceCollectionGrid
        '
        Me.CaptionText = "Invoice Collection"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(512, 286)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

#Region "Sub Procedure & Function"
    ''' <summary>
    ''' Runs the query with the filters and sort set so far, lowering the NotLoadDataSet flag for
    ''' the length of the fill.
    ''' </summary>
    Public Sub LoadInvoiceCollection()
        _NotLoadDataSet = False
        sbrFillInvoiceCollectionGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the public p* fields.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#End Region

#Region "ReadOnly Property"
    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Holds the index read by the last TransferToVariable call, not a live value.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsInvoiceCollection
        End Get
    End Property

    ''' <summary>
    ''' Reads True except while LoadInvoiceCollection is filling the grid.
    ''' </summary>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

#End Region

#Region "WriteOnly Property"
    ''' <summary>
    ''' Any value other than No sets the flag.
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

#Region "Private Sub / Function"
    ''' <summary>
    ''' Builds the connection string and SQL from the stored fragments, fills the data table, then
    ''' binds a fresh view to the grid.
    ''' </summary>
    Private Sub sbrFillInvoiceCollectionGrid()
        Dim sComm As SqlCommand
        Dim sConn As SqlConnection
        Dim adapter As SqlDataAdapter
        Dim sSQLstring As String

        ' An empty USER_ID selects Windows integrated security. LOCAL_ADMIN selects the sa login
        ' with its stored password. Otherwise the stored user name and password are used.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
            ";DataBase =" & mdiBusinessSuite2.DATABASE & _
            ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
            "; DataBase =" & mdiBusinessSuite2.DATABASE & _
            "; User ID=sa" & _
            "; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
            "; DataBase =" & mdiBusinessSuite2.DATABASE & _
            "; User ID=" & mdiBusinessSuite2.USER_ID & _
            "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        sConn = New SqlConnection(sEagleControlString)
        sComm = New SqlCommand

        ' With only the constructor defaults set, this reads SELECT * FROM
        ' vCustomerInvoiceInstruction WHERE InvoiceInstID > 0 ORDER BY InvoiceInstID.
        sSQLstring = "SELECT * FROM vCustomerInvoiceInstruction WHERE " & _
                    fsFindInvoiceInstID & _
                    fsFindFieldID & _
                     fsFindCustomerID & _
                    fsFindORGANIZATION_ID & _
                    fsFindInvoiceNo & _
                    fsFindInvoiceInstPrint & _
                    fsFindCollectionDone & _
                    fsFindInvoicePeriod & _
                    fsFindCollectionPeriod & _
                    " ORDER BY " & osSortInvoiceCollection

        adapter = New SqlDataAdapter(sSQLstring, sConn)

        ' The grid is unbound before the rows are cleared, so it never shows a table that is being
        ' emptied and refilled. If the fill fails, it stays unbound.
        DataSource = Nothing
        ' Clear removes the rows but keeps the tables, so Fill adds rows to the existing
        ' dtCustomerInvoiceInstruction table.
        dsInvoiceCollection.Clear()
        Try
            adapter.Fill(dsInvoiceCollection, "dtCustomerInvoiceInstruction")

            iRowCount = dsInvoiceCollection.Tables("dtCustomerInvoiceInstruction").Rows.Count
            ' The table name must match the MappingName set in ShowColumn, or the custom column
            ' style is not applied.
            dvInvoiceCollection = New DataView(dsInvoiceCollection.Tables("dtCustomerInvoiceInstruction"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvInvoiceCollection.AllowNew = False
            DataSource = dvInvoiceCollection

        Catch ex As Exception
            ' On failure the row count is reset and the error text is shown, and no exception
            ' reaches the caller.
            iRowCount = 0
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current row's cells by position, or falls back to default values.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = CurrentRowIndex
        If iRowIndex >= 0 Then
            ' A null first cell, the installment ID, is treated the same as having no row.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Select Case _ShowColumn
                    Case Else
                        ' Indices follow the order in which ShowColumn adds columns: 0 ID, 1
                        ' currency ID, 2 invoice no, 3 invoice date, 4 symbol (skipped), 5 amount,
                        ' 6 received, 7 balance, 8 collection date, 9 remark.
                        piInvoiceInstID = CType(Me.Item(iRowIndex, 0), Integer)
                        piCurrencyID = CType(Me.Item(iRowIndex, 1), Integer)
                        psInvoiceNo = CType(Me.Item(iRowIndex, 2), String)
                        pyInvoiceDate = CType(Me.Item(iRowIndex, 3), Date)
                        pmInvoiceInstAmount = CType(Me.Item(iRowIndex, 5), Decimal)
                        pmInvoiceInstReceived = CType(Me.Item(iRowIndex, 6), Decimal)
                        pmInvoiceInstBalance = CType(Me.Item(iRowIndex, 7), Decimal)
                        pyCollectionDate = CType(Me.Item(iRowIndex, 8), Date)
                        ptInvoiceRemark = CType(Me.Item(iRowIndex, 9), String)
                End Select
            Else
                ' Defaults use ID 0, currency -1 and today's date, which callers can read as
                ' "nothing selected".
                piInvoiceInstID = 0
                piCurrencyID = -1
                psInvoiceNo = ""
                pyInvoiceDate = Today
                pmInvoiceInstAmount = 0
                pmInvoiceInstReceived = 0
                pmInvoiceInstBalance = 0
                pyCollectionDate = Today
                ptInvoiceRemark = ""
            End If
        Else
            ' CurrentRowIndex is -1 when the grid has no current row, for example after an empty
            ' fill.
            piInvoiceInstID = 0
            piCurrencyID = -1
            psInvoiceNo = ""
            pyInvoiceDate = Today
            pmInvoiceInstAmount = 0
            pmInvoiceInstReceived = 0
            pmInvoiceInstBalance = 0
            pyCollectionDate = Today
            ptInvoiceRemark = ""
        End If
    End Sub

    ''' <summary>
    ''' Applies the combined view filter to the loaded rows without going back to the database.
    ''' </summary>
    Private Sub sbrViewInvoiceCollection()
        ' Skips the unbind and rebind when the same filter is already applied to the bound view.
        ' After a reload the new view has an empty filter, so the check fails and the filter is
        ' applied again.
        If dvInvoiceCollection.RowFilter = vsFilterInvoiceInstID + vsFilterCollectionPeriod AndAlso DataSource Is dvInvoiceCollection Then Exit Sub
        ' The grid is unbound while the filter changes and rebound afterwards, so it picks up the
        ' filtered rows.
        DataSource = Nothing
        dvInvoiceCollection.RowFilter = vsFilterInvoiceInstID + vsFilterCollectionPeriod
        DataSource = dvInvoiceCollection
    End Sub

#End Region

#Region " Write Only Property For Finding Value "

    ''' <summary>
    ''' Sets the WHERE anchor. 0 gives all positive IDs, -2 gives ID 0, -3 gives zero and above, and
    ''' any other value gives that exact ID, so -1 would match ID -1.
    ''' </summary>
    Public WriteOnly Property FindByInvoiceInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindInvoiceInstID = " InvoiceInstID > 0 "
                Case -2
                    fsFindInvoiceInstID = " InvoiceInstID = 0 "
                Case -3
                    fsFindInvoiceInstID = " InvoiceInstID >= 0 "
                Case Else
                    fsFindInvoiceInstID = " InvoiceInstID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the filter, -2 gives FieldID 0, -3 gives any positive FieldID, and other values
    ''' give an exact match. FindByCustomerID follows the same scheme.
    ''' </summary>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 '-- ALL
                    fsFindFieldID = ""
                Case -2 '-- None
                    fsFindFieldID = " AND FieldID =0 "
                Case -3 '-- Yes
                    fsFindFieldID = " AND FieldID >0 "
                Case Else
                    fsFindFieldID = " AND FieldID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByCustomerID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 '--ALL
                    fsFindCustomerID = ""
                Case -2 '-- None
                    fsFindCustomerID = " AND CustomerID =0 "
                Case -3 '-- Yes
                    fsFindCustomerID = " AND CustomerID >0 "
                Case Else
                    fsFindCustomerID = " AND CustomerID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other ID finders, 0 and every positive value match that exact ID, so 0 gives
    ''' OrganizationID = 0. -2 removes the filter, -3 gives any positive ID, and other negative
    ''' values give an exact match.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 To 2147483647
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2 '-- All
                    fsFindORGANIZATION_ID = ""
                Case -3 '-- Yes
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Single quotes are doubled so the value stays inside the N'' literal. For example, O'Hara
    ''' becomes N'O''Hara'. An empty string removes the filter.
    ''' </summary>
    Public WriteOnly Property FindByInvoiceNo() As String
        Set(ByVal Value As String)
            If Not Value = "" Then
                fsFindInvoiceNo = " AND InvoiceNo = N'" & Value.Replace("'", "''") & "'"
            Else
                fsFindInvoiceNo = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used by both flag finders. No adds = 0, Yes adds = 1, and None or any other value removes
    ''' the condition.
    ''' </summary>
    Public WriteOnly Property FindByInvoiceInstPrint() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No ' False
                    fsFindInvoiceInstPrint = " AND InvoiceInstPrint = 0 "
                Case eBoolean.Yes 'True
                    fsFindInvoiceInstPrint = " AND InvoiceInstPrint = 1 "
                Case Else
                    fsFindInvoiceInstPrint = ""
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByCollectionDone() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No ' False
                    fsFindCollectionDone = " AND CollectionDone = 0 "
                Case eBoolean.Yes 'True
                    fsFindCollectionDone = " AND CollectionDone = 1 "
                Case Else 'None
                    fsFindCollectionDone = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Matches a single invoice date, or with Nothing removes the date filter. It also clears the
    ''' stored From and Till dates, so a later From or Till setter starts a fresh range instead of
    ''' reusing old bounds.
    ''' </summary>
    Public WriteOnly Property FindByInvoiceDate() As Date
        Set(ByVal Value As Date)
            _FindByInvoiceDate = Value
            If Not Value = Nothing Then
                fsFindInvoicePeriod = " AND InvoiceDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindInvoicePeriod = ""
            End If
            ' Clearing both bounds means a later FindFromInvoiceDate fills in the far Till default
            ' rather than an old end date.
            _FindFromInvoiceDate = Nothing
            _FindTillInvoiceDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Sets the start of a BETWEEN range and makes sure the end is not before it.
    ''' </summary>
    Public WriteOnly Property FindFromInvoiceDate() As Date
        Set(ByVal Value As Date)
            _FindFromInvoiceDate = Value
            If Not Value = Nothing Then
                ' An unset Till is Nothing (DateTime.MinValue), which is always below a set From.
                ' So the first branch applies and gives an open-ended range up to the far default.
                ' A Till that is set but earlier is moved up to From, which gives a one-day range.
                If _FindTillInvoiceDate < _FindFromInvoiceDate Then
                    If _FindTillInvoiceDate = Nothing Then
                        _FindTillInvoiceDate = #12/31/2078#
                    Else
                        _FindTillInvoiceDate = _FindFromInvoiceDate
                    End If
                End If
                fsFindInvoicePeriod = " AND InvoiceDate BETWEEN '" & _
                CStr(_FindFromInvoiceDate.Date.ToString("yyy-MM-dd")) & _
                "' AND '" & CStr(_FindTillInvoiceDate.Date.ToString("yyy-MM-dd")) & _
                "'"
            Else
                fsFindInvoicePeriod = ""
            End If
            _FindByInvoiceDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Sets the end of a BETWEEN range. An unset From becomes the early default, and a From later
    ''' than Till is moved down to Till.
    ''' </summary>
    Public WriteOnly Property FindTillInvoiceDate() As Date
        Set(ByVal Value As Date)
            _FindTillInvoiceDate = Value
            If Not Value = Nothing Then
                ' The explicit Nothing test is needed because an unset From (MinValue) is never
                ' greater than Till and would otherwise stay as the lower bound.
                If _FindFromInvoiceDate > _FindTillInvoiceDate Or _FindFromInvoiceDate = Nothing Then
                    If _FindFromInvoiceDate = Nothing Then
                        _FindFromInvoiceDate = #1/1/1920#
                    Else
                        _FindFromInvoiceDate = _FindTillInvoiceDate
                    End If
                End If
                fsFindInvoicePeriod = " AND InvoiceDate BETWEEN '" & _
                CStr(_FindFromInvoiceDate.Date.ToString("yyy-MM-dd")) & _
                "' AND '" & CStr(_FindTillInvoiceDate.Date.ToString("yyy-MM-dd")) & _
                "'"
            Else
                fsFindInvoicePeriod = ""
            End If
            _FindByInvoiceDate = Nothing
        End Set
    End Property
    ''' <summary>
    ''' The collection-date finders mirror the invoice-date ones: an exact date clears the stored
    ''' range, and From or Till fills in the missing or inverted bound before building the BETWEEN
    ''' clause.
    ''' </summary>
    Public WriteOnly Property FindByCollectionDate() As Date
        Set(ByVal Value As Date)
            _FindByCollectionDate = Value
            If Not Value = Nothing Then
                fsFindCollectionPeriod = " AND CollectionDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindCollectionPeriod = ""
            End If
            _FindFromCollectionDate = Nothing
            _FindTillCollectionDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' An unset Till is always below From and gets the far default. A set but earlier Till is moved
    ''' up to From.
    ''' </summary>
    Public WriteOnly Property FindFromCollectionDate() As Date
        Set(ByVal Value As Date)
            _FindFromCollectionDate = Value
            If Not Value = Nothing Then
                If _FindTillCollectionDate < _FindFromCollectionDate Then
                    If _FindTillCollectionDate = Nothing Then
                        _FindTillCollectionDate = #12/31/2078#
                    Else
                        _FindTillCollectionDate = _FindFromCollectionDate
                    End If
                End If
                fsFindCollectionPeriod = " AND CollectionDate BETWEEN '" & _
                CStr(_FindFromCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "' AND '" & CStr(_FindTillCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "'"
            Else
                fsFindCollectionPeriod = ""
            End If
            _FindByCollectionDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' An unset From gets the early default, and a From later than Till is moved down to it.
    ''' </summary>
    Public WriteOnly Property FindTillCollectionDate() As Date
        Set(ByVal Value As Date)
            _FindTillCollectionDate = Value
            If Not Value = Nothing Then
                If _FindFromCollectionDate > _FindTillCollectionDate Or _FindFromCollectionDate = Nothing Then
                    If _FindFromCollectionDate = Nothing Then
                        _FindFromCollectionDate = #1/1/1920#
                    Else
                        _FindFromCollectionDate = _FindTillCollectionDate
                    End If
                End If
                fsFindCollectionPeriod = " AND CollectionDate BETWEEN '" & _
                CStr(_FindFromCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "' AND '" & CStr(_FindTillCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "'"
            Else
                fsFindCollectionPeriod = ""
            End If
            _FindByCollectionDate = Nothing
        End Set
    End Property

#End Region

#Region " Write Only Property For View Value "
    ''' <summary>
    ''' Any value that is 0 or below restores the match-all ID filter. The view is filtered at once.
    ''' </summary>
    Public WriteOnly Property ViewByInvoiceInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterInvoiceInstID = "InvoiceInstID = " & Value.ToString
            Else
                vsFilterInvoiceInstID = "InvoiceInstID >0 "
            End If
            sbrViewInvoiceCollection()
        End Set
    End Property

    ''' <summary>
    ''' Dates before the 2000 cutoff, including Nothing (MinValue), remove the date filter instead
    ''' of matching one day. The From and Till view bounds are cleared.
    ''' </summary>
    Public WriteOnly Property ViewByCollectionDate() As Date
        Set(ByVal Value As Date)
            _ViewByCollectionDate = Value
            If Value >= #1/1/2000# Then
                vsFilterCollectionPeriod = " AND CollectionDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                vsFilterCollectionPeriod = ""
            End If
            _ViewFromCollectionDate = Nothing
            _ViewTillCollectionDate = Nothing
            sbrViewInvoiceCollection()
        End Set
    End Property

    ''' <summary>
    ''' Sets the view range start. When Till is missing (before the cutoff) or earlier than From,
    ''' Till is moved to From, so setting only From shows that single day.
    ''' </summary>
    Public WriteOnly Property ViewFromCollectionDate() As Date
        Set(ByVal Value As Date)
            _ViewFromCollectionDate = Value
            If Value >= #1/1/2000# Then
                If _ViewTillCollectionDate < #1/1/2000# Or _ViewTillCollectionDate < _ViewFromCollectionDate Then
                    _ViewTillCollectionDate = _ViewFromCollectionDate
                End If
                vsFilterCollectionPeriod = " AND CollectionDate >= '" & _
                CStr(_ViewFromCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "' AND CollectionDate <= '" & CStr(_ViewTillCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "'"
            Else
                vsFilterCollectionPeriod = ""
            End If
            _ViewByCollectionDate = Nothing
            sbrViewInvoiceCollection()
        End Set
    End Property

    ''' <summary>
    ''' Sets the view range end. When From is missing or later than Till, From is moved to Till, so
    ''' setting only Till shows that single day.
    ''' </summary>
    Public WriteOnly Property ViewTillCollectionDate() As Date
        Set(ByVal Value As Date)
            _ViewTillCollectionDate = Value
            If Value >= #1/1/2000# Then
                If _ViewFromCollectionDate < #1/1/2000# Or _ViewTillCollectionDate < _ViewFromCollectionDate Then
                    _ViewFromCollectionDate = _ViewTillCollectionDate
                End If
                vsFilterCollectionPeriod = " AND CollectionDate >= '" & _
                CStr(_ViewFromCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "' AND CollectionDate <= '" & CStr(_ViewTillCollectionDate.Date.ToString("yyy-MM-dd")) & _
                "'"
            Else
                vsFilterCollectionPeriod = ""
            End If
            _ViewByCollectionDate = Nothing
            sbrViewInvoiceCollection()
        End Set
    End Property

#End Region

#Region "Sort Property"
    ''' <summary>
    ''' Changes only the ORDER BY text for the next LoadInvoiceCollection. Rows already loaded keep
    ''' their order. A value outside the enum keeps the previous clause.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.InvoiceInstID
                    osSortInvoiceCollection = " InvoiceInstID "
                Case eSortOrder.InvoiceInstID_Desc
                    osSortInvoiceCollection = " InvoiceInstID DESC "
                Case eSortOrder.InvoiceDate
                    osSortInvoiceCollection = " InvoiceDate "
                Case eSortOrder.InvoiceDate_Desc
                    osSortInvoiceCollection = " InvoiceDate DESC "
                Case eSortOrder.CollectionDate
                    osSortInvoiceCollection = " CollectionDate "
                Case eSortOrder.CollectionDate_Desc
                    osSortInvoiceCollection = " CollectionDate DESC "
            End Select
        End Set
    End Property
#End Region

#Region "Data Grid"
    ''' <summary>
    ''' Rebuilds the single table style from scratch. Column widths come from the control's width at
    ''' the moment this is set, so the property must be set again after a resize to share out the
    ''' new width.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            TableStyles.Clear()
            Dim tsInvoiceCollection As New DataGridTableStyle
            With tsInvoiceCollection
                ' Must equal the table name used in sbrFillInvoiceCollectionGrid for the style to
                ' bind.
                .MappingName = "dtCustomerInvoiceInstruction"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            ' Every column starts at width 0 and is hidden unless the layout below gives it a
            ' width. The ID columns stay hidden but still take up cell indices 0 and 1.
            Dim InvoiceInstID As New DataGridTextBoxColumn
            With InvoiceInstID
                .MappingName = "InvoiceInstID"
                .HeaderText = "InvIID"
                .Width = 0
            End With

            Dim CusID As New DataGridTextBoxColumn
            With CusID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With

            Dim CurID As New DataGridTextBoxColumn
            With CurID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            Dim iInvoiceNo As New DataGridTextBoxColumn
            With iInvoiceNo
                .MappingName = "InvoiceNo"
                .HeaderText = "Invoice No"
                .Width = 0
            End With

            Dim iInvDate As New DataGridTextBoxColumn
            With iInvDate
                .MappingName = "InvoiceDate"
                .HeaderText = "Inv Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            Dim cColDate As New DataGridTextBoxColumn
            With cColDate
                .MappingName = "CollectionDate"
                .HeaderText = "Col Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            Dim cSymbol As New DataGridTextBoxColumn
            With cSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            Dim iIAmount As New DataGridTextBoxColumn
            With iIAmount
                .MappingName = "InvoiceInstAmount"
                .HeaderText = "Grand Total"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim iIReceived As New DataGridTextBoxColumn
            With iIReceived
                .MappingName = "InvoiceInstReceived"
                .HeaderText = "Received"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim iIBalance As New DataGridTextBoxColumn
            With iIBalance
                .MappingName = "InvoiceInstBalance"
                .HeaderText = "Balance"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim CurName As New DataGridTextBoxColumn
            With CurName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            Dim iRemark As New DataGridTextBoxColumn
            With iRemark
                .MappingName = "InvoiceRemark"
                .HeaderText = "Remark"
                .Width = 0
            End With

            Dim cColDone As New DataGridBoolColumn
            With cColDone
                .MappingName = "CollectionDone"
                .HeaderText = "Col'd"
                .Width = 0
            End With

            ' The Auto layout gives fixed widths totalling 300 (100 + 80 + 40 + 80) and splits
            ' what remains after the row header equally among four columns.
            With tsInvoiceCollection.GridColumnStyles
                Select Case _ShowColumn

                    Case eGridStyle.InvoiceCollection_Auto
                        iInvoiceNo.Width = 100
                        iInvDate.Width = 80
                        With cSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With iIAmount
                            ' With the default width of 512, (512 - 57 - 300) * 0.25 = 38.75,
                            ' which CInt rounds to 39 pixels for each of the four shared columns.
                            .Width = CInt((Me.Width - iRowHeaderWidth - 300) * 0.25)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With iIReceived
                            .Width = CInt((Me.Width - iRowHeaderWidth - 300) * 0.25)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With iIBalance
                            .Width = CInt((Me.Width - iRowHeaderWidth - 300) * 0.25)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        cColDate.Width = 80
                        iRemark.Width = CInt((Me.Width - iRowHeaderWidth - 300) * 0.25)

                End Select
                ' The order of these Add calls sets the cell indices that sbrTransferToVariable
                ' reads, so a column inserted or moved here must be matched there.
                .Add(InvoiceInstID)
                .Add(CurID)
                .Add(iInvoiceNo)
                .Add(iInvDate)
                .Add(cSymbol)
                .Add(iIAmount)
                .Add(iIReceived)
                .Add(iIBalance)
                .Add(cColDate)
                .Add(iRemark)
            End With
            ' Because TableStyles was cleared at the start, this style becomes the grid's only
            ' one.
            TableStyles.Add(tsInvoiceCollection)

        End Set
    End Property

#End Region

End Class
