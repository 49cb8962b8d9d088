' A grid control (it uses DataGrid members such as TableStyles, CurrentRowIndex and Item) that
' lists product stock movements with in and out quantities from the vProductStore view. Callers
' set the FindBy properties and SortBy to build the WHERE and ORDER BY text, then call
' LoadProductStore to run the query into a DataSet and bind a DataView of it. The ViewBy
' properties then narrow the loaded rows on the client through the view's RowFilter, with no new
' query. ShowColumn builds the table style, and its column order is the order that
' sbrTransferToVariable relies on when it copies the current row into the public fields.
Imports System.Data.SqlClient

Partial Public Class ProductStoreGrid

    Dim MDI As New mdiBusinessSuite2
    Dim iRowCount As Integer                                                 ' Number of rows in grid
    Dim iRowIndex As Integer                                                 ' Current row number
    ''' <summary>
    ''' False only while LoadProductStore is filling, True otherwise; it is exposed through
    ''' NotLoadDataSet so other code can tell whether a reload is under way.
    ''' </summary>
    Dim _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean

#Region " Enumarations "

    Public Enum eDesign As Integer
        No = 0
        Yes = 1
    End Enum

    Public Enum eBoolean As Integer
        None = 0
        Yes = 1
        No = 2
    End Enum

    ''' <summary>
    ''' InOutRecord_Auto is the only style, and ShowColumn uses it to decide which columns get a
    ''' visible width.
    ''' </summary>
    Public Enum eGridStyle As Integer
        InOutRecord_Auto = 0
    End Enum

    ''' <summary>
    ''' Each member maps to one ORDER BY fragment in the SortBy setter; the _Desc members add DESC.
    ''' </summary>
    Public Enum eSortOrder As Integer
        ProductID = 0
        ProductID_Desc = 1
        ProductNameNo = 2
        ProductNameNo_Desc = 3
        ProductStoreID = 4
        ProductStoreID_Desc = 5
        ProductStoreDate = 6
        ProductStoreDate_Desc = 7
    End Enum

#End Region

#Region " Fields "

    Dim sEagleControlString As String                               ' SQL Database connection string
    ''' <summary>
    ''' Replaced by a new DataView on each successful fill, so a RowFilter set earlier is dropped at
    ''' that point; the ViewBy setters filter this view.
    ''' </summary>
    Private dvProductStore As New DataView                                           ' Sorted data view in grid
    ''' <summary>
    ''' Filled into the table "dtProductStore"; the table style's MappingName must use the same
    ''' name, or the column styles do not apply.
    ''' </summary>
    Private dsProductStore As New DataSet

#End Region

#Region "   Variables  "

    ''' <summary>
    ''' Hold the row selected by TransferToVariable; they are reset to zero, empty text or today
    ''' when there is no current row.
    ''' </summary>
    Public piProductStoreID As Integer
    Public piProductID As Integer
    Public piDeliveryID As Integer
    Public piSaleID As Integer
    Public pyProductStoreDate As Date
    Public pdProductIn As Decimal
    Public pdProductOut As Decimal
    Public psProductNameNo As String
    Public psUnitSign As String
    Public psProductStoreReference As String
    Public ptProductStoreNote As String

#End Region

#Region " Loading Grid, Transfer of Fields to Variales "

    ''' <summary>
    ''' The flag is restored after the call even when the query fails, because
    ''' sbrFillProductStoreGrid catches its own exceptions.
    ''' </summary>
    Public Sub LoadProductStore()
        _NotLoadDataSet = False
        Call sbrFillProductStoreGrid()                                          ' Fill product storegrid
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Call this after the current row changes and before reading the public fields; those fields
    ''' are not updated otherwise.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

#End Region

#Region " Read only Properties  "
    ''' <summary>
    ''' Count of rows from the last fill, before any ViewBy filter; zero after a failed fill.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Updated only by TransferToVariable, so it can lag behind the grid's current row.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As Data.DataSet
        Get
            DataSet = dsProductStore
        End Get
    End Property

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

#End Region

#Region " Reading Party from Database, Transfer active row to variables "
    ''' <summary>
    ''' Builds a new connection string each time from the settings on mdiBusinessSuite2, then runs
    ''' the query built from the Find and Sort fields into the dataset and rebinds the grid.
    ''' </summary>
    Private Sub sbrFillProductStoreGrid()
        Dim sqlCmd As SqlCommand
        Dim sqlConn As SqlConnection
        Dim sqlDa As SqlDataAdapter

        Dim SQL As String


        ' Load product store dataset 
        If mdiBusinessSuite2.USER_ID = "" Then ' Windows authentication
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME _
                        & ";DataBase =" & mdiBusinessSuite2.DATABASE _
                        & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then ' Local administrator connects as sa
            ' Reached only when USER_ID is not empty; an empty USER_ID picks integrated security
            ' even if LOCAL_ADMIN is True.
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME _
                    & "; DataBase =" & mdiBusinessSuite2.DATABASE _
                    & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME _
                    & "; DataBase =" & mdiBusinessSuite2.DATABASE _
                    & "; User ID=" & mdiBusinessSuite2.USER_ID _
                    & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        sqlConn = New SqlConnection(sEagleControlString)
        sqlCmd = New SqlCommand()

        ' Only fsFindProductID lacks a leading AND, so it must always hold a condition; New gives
        ' it one. Unset fragments are Nothing and join as empty text. Example: FindByProductID=5
        ' and FindByProductStoreID=0, with no organization or date set, gives "SELECT * FROM
        ' vProductStore WHERE  ProductID = 5  ORDER BY  ProductStoreID ".
        SQL = "SELECT * FROM vProductStore WHERE " _
                & fsFindProductID _
                & fsFindProductStoreID _
                & fsFindORGANIZATION_ID _
                & fsFindProductStorePeriod _
                & " ORDER BY " & osSortProductStore
        sqlDa = New SqlDataAdapter(SQL, sqlConn)

        ' Unbinds before clearing, so the grid is not bound to the table while its rows are
        ' removed and refilled.
        Me.DataSource = Nothing
        ' Clear removes the rows but keeps the table, so Fill appends the fresh rows into the same
        ' dtProductStore table.
        dsProductStore.Clear()

        Try
            ' SqlDataAdapter.Fill opens the closed connection and closes it again, so no explicit
            ' Open is needed here.
            sqlDa.Fill(dsProductStore, "dtProductStore")
            iRowCount = dsProductStore.Tables("dtProductStore").Rows.Count
            dvProductStore = New DataView(dsProductStore.Tables("dtProductStore"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvProductStore.AllowNew = False
            Me.DataSource = dvProductStore
        Catch ex As Exception
            ' On failure the grid stays unbound and the dataset stays empty; the error is shown
            ' and not rethrown.
            iRowCount = 0
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub sbrTransferToVariable()

        ' CurrentRowIndex is -1 when the grid has no current row, which leaves every field at the
        ' defaults set below.
        iRowIndex = Me.CurrentRowIndex
        ' Defaults apply when there is no row or when the first column of the row is null.
        piProductStoreID = 0
        piProductID = 0
        piDeliveryID = 0
        piSaleID = 0
        psProductNameNo = ""
        pyProductStoreDate = Today
        psProductStoreReference = ""
        pdProductIn = 0
        pdProductOut = 0
        psUnitSign = ""
        ptProductStoreNote = ""

        If (iRowIndex >= 0) Then
            ' Item(row, column) reads by column position in the table style. Indexes 0 to 10
            ' follow the Add order in ShowColumn: ProductStoreID, ProductID, DeliveryID, SaleID,
            ' ProductNameNo, date, reference, In, Out, UnitSign, Note. Reordering those Add calls
            ' changes which value lands in which field.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                ' Only Case Else exists, so every grid style uses this one mapping.
                Select Case _ShowColumn
                    Case Else
                        'select every row
                        piProductStoreID = CInt(Me.Item(iRowIndex, 0))
                        piProductID = CInt(Me.Item(iRowIndex, 1))
                        piDeliveryID = CInt(Me.Item(iRowIndex, 2))
                        piSaleID = CInt(Me.Item(iRowIndex, 3))
                        psProductNameNo = CStr(Me.Item(iRowIndex, 4))
                        pyProductStoreDate = CDate(Me.Item(iRowIndex, 5))
                        psProductStoreReference = CStr(Me.Item(iRowIndex, 6))
                        pdProductIn = CDec(Me.Item(iRowIndex, 7))
                        pdProductOut = CDec(Me.Item(iRowIndex, 8))
                        psUnitSign = CStr(Me.Item(iRowIndex, 9))
                        ptProductStoreNote = CStr(Me.Item(iRowIndex, 10))
                End Select
            End If
        End If
    End Sub

#End Region

#Region " Sorting and Showing Grid "

    ''' <summary>
    ''' Returns early when the combined filter is unchanged and the view is already bound, which
    ''' avoids an unbind and rebind. The CategoryID term is first and has no AND, so
    ''' vsFilterCategoryID must always be set; New and ViewByCategoryID make sure of that. Example:
    ''' ViewByCategoryID=3 and ViewByProductNameNo="a%b" give "CategoryID = 3 AND ProductNameNo LIKE
    ''' '%a[%]b%' ".
    ''' </summary>
    Private Sub sbrViewProductStore()
        If dvProductStore.RowFilter = vsFilterCategoryID & vsFilterProductID & vsFilterProductNameNo & vsFilterProductStoreReference AndAlso Me.DataSource Is dvProductStore Then Exit Sub
        ' The grid is unbound, the filter is changed and the view is rebound, so the grid reads
        ' the newly filtered view.
        Me.DataSource = Nothing
        dvProductStore.RowFilter = vsFilterCategoryID _
                                 & vsFilterProductID _
                                 & vsFilterProductNameNo _
                                 & vsFilterProductStoreReference
        DataSource = dvProductStore

    End Sub

#End Region

#Region "   Control Properties for Searching, Navigating and Sorting  "

#Region " Finding (FindBy)....  "

    Dim fsFindProductID As String

    ''' <summary>
    ''' 0 matches any positive ProductID, -2 matches only ProductID 0, and -3 matches any
    ''' non-negative one. Every other value matches exactly, so -1 gives " ProductID = -1".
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
                    fsFindProductID = " ProductID = " & CStr(Value)
            End Select
        End Set
    End Property

    Dim fsFindProductStoreID As String
    ''' <summary>
    ''' 0 adds no condition, -2 matches only ProductStoreID 0, -3 matches any positive one, and
    ''' every other value matches exactly.
    ''' </summary>
    Public WriteOnly Property FindByProductStoreID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindProductStoreID = ""
                Case -2
                    fsFindProductStoreID = " AND ProductStoreID =0 "
                Case -3
                    fsFindProductStoreID = " AND ProductStoreID >0 "
                Case Else
                    fsFindProductStoreID = " AND ProductStoreID = " & CStr(Value)
            End Select
        End Set
    End Property

    Dim fsFindORGANIZATION_ID As String
    ''' <summary>
    ''' Case Is &gt;= 0 is tested first, so 0 filters OrganizationID = 0 instead of meaning "all".
    ''' -2 drops the condition, -3 keeps positive IDs, and other negatives match exactly.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
            End Select
        End Set
    End Property

    Dim _FindByProductStoreDate As Date
    Dim _FindFromProductStoreDate As Date
    Dim _FindTillProductStoreDate As Date
    Dim fsFindProductStorePeriod As String

    ''' <summary>
    ''' #12:00:00 AM# is the default Date value and means "unset". This setter, From and Till all
    ''' write the one period fragment, so the last one set wins. Clearing From and Till here makes a
    ''' later From or Till start a fresh range.
    ''' </summary>
    Public WriteOnly Property FindByProductStoreDate() As Date
        Set(ByVal Value As Date)
            _FindByProductStoreDate = Value
            If Value <> #12:00:00 AM# Then
                fsFindProductStorePeriod = " AND ProductStoreDate = " & "'" _
                                        & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindProductStorePeriod = ""
            End If
            _FindFromProductStoreDate = #12:00:00 AM#
            _FindTillProductStoreDate = #12:00:00 AM#
        End Set
    End Property

    ''' <summary>
    ''' An unset Till is the default Date, which is always earlier than any real From, so it goes
    ''' into the inner branch and becomes 12/31/2079, an open end. A Till set before From is moved
    ''' up to From; for example, From on the 10th with Till on the 5th gives BETWEEN the 10th AND
    ''' the 10th. Setting From to the default clears the whole period, even if Till was set.
    ''' </summary>
    Public WriteOnly Property FindFromProductStoreDate() As Date
        Set(ByVal Value As Date)
            _FindFromProductStoreDate = Value

            If Value <> #12:00:00 AM# Then
                If _FindTillProductStoreDate < _FindFromProductStoreDate Then
                    If _FindTillProductStoreDate = #12:00:00 AM# Then
                        _FindTillProductStoreDate = #12/31/2079#
                    Else
                        _FindTillProductStoreDate = _FindFromProductStoreDate
                    End If
                End If
                fsFindProductStorePeriod = " AND ProductStoreDate BETWEEN '" & _
                                    _FindFromProductStoreDate.Date.ToString("yyy-MM-dd") & _
                                    "' AND '" & _
                                    _FindTillProductStoreDate.Date.ToString("yyy-MM-dd") &
                                    "'"
            Else
                fsFindProductStorePeriod = ""
            End If
            _FindByProductStoreDate = #12:00:00 AM#
        End Set
    End Property


    ''' <summary>
    ''' When From is unset it becomes 1/1/1920, an open start. When From is after Till it is moved
    ''' down to Till, which gives a one-day range. Setting Till to the default clears the whole
    ''' period, even if From was set.
    ''' </summary>
    Public WriteOnly Property FindTillProductStoreDate() As Date
        Set(ByVal Value As Date)
            _FindTillProductStoreDate = Value

            If Value <> #12:00:00 AM# Then
                If _FindFromProductStoreDate > _FindTillProductStoreDate OrElse _FindFromProductStoreDate = #12:00:00 AM# Then
                    If _FindFromProductStoreDate = #12:00:00 AM# Then
                        _FindFromProductStoreDate = #1/1/1920#
                    Else
                        _FindFromProductStoreDate = _FindTillProductStoreDate
                    End If
                End If
                fsFindProductStorePeriod = " AND ProductStoreDate BETWEEN '" & _
                                    _FindFromProductStoreDate.Date.ToString("yyy-MM-dd") & _
                                    "' AND '" & _
                                    _FindTillProductStoreDate.Date.ToString("yyy-MM-dd") &
                                    "'"
            Else
                fsFindProductStorePeriod = ""
            End If
            _FindByProductStoreDate = #12:00:00 AM#
        End Set
    End Property

#End Region

#Region "   View (Filter)By....   "

    Dim vsFilterCategoryID As String
    Dim vsFilterProductID As String
    Dim vsFilterProductNameNo As String
    Dim vsFilterProductStoreReference As String

    ''' <summary>
    ''' A value of zero or less gives "CategoryID &gt;=0 ", which keeps every non-negative category
    ''' while still giving the filter its leading term. Each ViewBy setter reapplies the filter at
    ''' once.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If
            Call sbrViewProductStore()
        End Set
    End Property

    Public WriteOnly Property ViewByProductID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterProductID = " AND ProductID = " & Value.ToString
            Else
                vsFilterProductID = ""
            End If
            Call sbrViewProductStore()
        End Set
    End Property

    Public WriteOnly Property ViewByProductNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' The regex puts brackets around [, ], * and % so the DataView LIKE treats them as
                ' literal characters, and single quotes are doubled for the expression literal.
                ' Example: "O'Neil*" becomes "O'Neil[*]" and then "O''Neil[*]", inside '%...%'.
                vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterProductNameNo = ""
            End If
            Call sbrViewProductStore()
        End Set
    End Property

    Public WriteOnly Property ViewByProductStoreReference() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Same escaping and wrapping as the product name filter, applied to the reference
                ' column.
                vsFilterProductStoreReference = " AND ProductStoreReference LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterProductStoreReference = ""
            End If
            Call sbrViewProductStore()
        End Set
    End Property

#End Region

#Region " Sorting By    "

    Dim osSortProductStore As String
    Dim _SortBy As eSortOrder

    ''' <summary>
    ''' Setting this changes only the ORDER BY used by the next LoadProductStore; rows already bound
    ''' are not re-sorted. A value outside the enum keeps the previous fragment.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ProductID
                    osSortProductStore = " ProductID "
                Case eSortOrder.ProductID_Desc
                    osSortProductStore = " ProductID DESC "
                Case eSortOrder.ProductNameNo
                    osSortProductStore = " ProductNameNo "
                Case eSortOrder.ProductNameNo_Desc
                    osSortProductStore = " ProductNameNo DESC "
                Case eSortOrder.ProductStoreID
                    osSortProductStore = " ProductStoreID "
                Case eSortOrder.ProductStoreID_Desc
                    osSortProductStore = " ProductStoreID DESC "
                Case eSortOrder.ProductStoreDate
                    osSortProductStore = " ProductStoreDate "
                Case eSortOrder.ProductStoreDate_Desc
                    osSortProductStore = " ProductStoreDate DESC "
            End Select
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' These defaults give the WHERE clause and the RowFilter a valid leading term, and give
        ' ORDER BY a column, before any setter runs.
        Me.fsFindProductID = " ProductID > 0 "
        Me.osSortProductStore = " ProductStoreID "
        Me.vsFilterCategoryID = "CategoryID >=0 "
    End Sub

#End Region

#End Region

#Region "   Managing Grid Style     "

    ' Load and manage styles
    Dim GridStyle As String
    Dim csColumn As String
    Dim _ShowColumn As eGridStyle

    ''' <summary>
    ''' Subtracted, together with the 70-pixel date column, from the grid width before the remaining
    ''' width is split among the visible columns.
    ''' </summary>
    Dim iRowHeaderWidth As Integer = 57                        ' width of row header

    ''' <summary>
    ''' Rebuilds the whole table style on every set and reads Me.Width at that moment, so a later
    ''' resize does not recompute the widths. Each column starts at width 0, which hides it; only
    ''' the InOutRecord_Auto branch widens the date, reference, In, Out and Note columns.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            ' Clearing first means a repeated set replaces the style instead of adding a second
            ' one for the same table.
            Me.TableStyles.Clear()
            Dim tsProductStore As New System.Windows.Forms.DataGridTableStyle
            With tsProductStore
                '--------------------------------------------------
                ' Table style
                '--------------------------------------------------
                .MappingName = "dtProductStore"                             ' connect grid-style to the table
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header clicks cannot reorder rows, so the order stays the one SortBy put in the
                ' query.
                .AllowSorting = False
            End With

            '--------------------------------------------------
            ' Grid column style, text boxes
            '--------------------------------------------------
            '--------------------------------------------------
            ' ProductStoreID - ReadOnly
            '--------------------------------------------------
            Dim tsProductStoreID As New DataGridTextBoxColumn
            With tsProductStoreID
                ' The ID columns are hidden with width 0 but are still added, so they keep
                ' positions 0 to 3 for the positional reads in sbrTransferToVariable.
                .MappingName = "ProductStoreID"
                .HeaderText = "StoID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductID
            '--------------------------------------------------
            Dim tsProductID As New DataGridTextBoxColumn
            With tsProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' DeliveryID
            '--------------------------------------------------
            Dim tsDeliveryID As New DataGridTextBoxColumn
            With tsDeliveryID
                .MappingName = "DeliveryID"
                .HeaderText = "DelID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' SaleID
            '--------------------------------------------------
            Dim tsSaleID As New DataGridTextBoxColumn
            With tsSaleID
                .MappingName = "SaleID"
                .HeaderText = "SalID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' EmployeeID
            '--------------------------------------------------
            Dim tsEmployeeID As New DataGridTextBoxColumn
            With tsEmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' CategoryID
            '--------------------------------------------------
            Dim tsCategoryID As New DataGridTextBoxColumn
            With tsCategoryID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' OrganizationID
            '--------------------------------------------------
            Dim tsORGANIZATION_ID As New DataGridTextBoxColumn
            With tsORGANIZATION_ID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductStoreDate
            '--------------------------------------------------
            Dim tsProductStoreDate As New DataGridTextBoxColumn
            With tsProductStoreDate
                .MappingName = "ProductStoreDate"
                .HeaderText = "Sto Date"
                ' Display format comes from the shared setting on mdiBusinessSuite2; the In and
                ' Out columns use its quantity format.
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductIn
            '--------------------------------------------------
            Dim tsProductIn As New DataGridTextBoxColumn
            With tsProductIn
                .MappingName = "ProductIn"
                .HeaderText = "In"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductOut
            '--------------------------------------------------
            Dim tsProductOut As New DataGridTextBoxColumn
            With tsProductOut
                .MappingName = "ProductOut"
                .HeaderText = "Out"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductReferenceNo     
            '--------------------------------------------------
            Dim tsProductStoreReferenceNo As New DataGridTextBoxColumn
            With tsProductStoreReferenceNo
                .MappingName = "ProductStoreReference"
                .HeaderText = "Ref No"
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductStoreNote
            '--------------------------------------------------
            Dim tsProductStoreNote As New DataGridTextBoxColumn
            With tsProductStoreNote
                .MappingName = "ProductStoreNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            '--------------------------------------------------
            ' ProductNameNo
            '--------------------------------------------------
            Dim tsProductNameNo As New DataGridTextBoxColumn
            With tsProductNameNo
                .MappingName = "ProductNameNo"
                .HeaderText = "Product"
                .Width = 0
            End With

            '--------------------------------------------------
            ' UnitSign
            '--------------------------------------------------
            Dim tsUnitSign As New DataGridTextBoxColumn
            With tsUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0

            End With

            '--------------------------------------------------
            ' Add all column to grid column style
            '--------------------------------------------------
            With tsProductStore.GridColumnStyles
                Select Case Me._ShowColumn
                    Case eGridStyle.InOutRecord_Auto
                        tsProductStoreDate.Width = 70
                        ' The remaining width is split 25/20/20/35 percent. Example: Width 600
                        ' leaves 600-57-70=473, so the reference column gets CInt(118.25)=118, In
                        ' and Out each get CInt(94.6)=95, and Note gets CInt(165.55)=166.
                        tsProductStoreReferenceNo.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.25)
                        With tsProductIn
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tsProductOut
                            .Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tsProductStoreNote.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.35)

                End Select
                ' This Add order sets the column positions that sbrTransferToVariable reads by
                ' index; ProductNameNo and UnitSign are added but keep width 0.
                .Add(tsProductStoreID)
                .Add(tsProductID)
                .Add(tsDeliveryID)
                .Add(tsSaleID)
                .Add(tsProductNameNo)
                .Add(tsProductStoreDate)
                .Add(tsProductStoreReferenceNo)
                .Add(tsProductIn)
                .Add(tsProductOut)
                .Add(tsUnitSign)
                .Add(tsProductStoreNote)
            End With
            ' The style applies to the table with MappingName "dtProductStore", so the grid uses
            ' it once the fill binds that table.
            Me.TableStyles.Add(tsProductStore)

        End Set

    End Property
#End Region

End Class
