' Shows product stock rows from the vProductStore_Stock view in a read-only grid and hands the
' selected row to callers through public fields. The Find properties and SortBy build the WHERE
' and ORDER BY pieces that LoadProductStoreStock sends to SQL Server, so they must be set before
' loading; the View properties change the row filter of the loaded DataView at once. ShowColumn
' builds the column styles, and TransferToVariable reads cells by the column positions that
' ShowColumn fixes, so ShowColumn must be set before rows are read.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class ProductStoreStockGrid
    Inherits DataGrid

    Public Sub New()
        MyBase.New()

        'To initialize the component
        InitializeComponent()

        ' Every later WHERE and filter piece starts with AND, so the leading product and category
        ' terms need a non-empty default; the organization and material pieces start as Nothing,
        ' which concatenates as an empty string.
        fsFindProductID = " ProductID > 0 "
        osSortProductStore = " ProductID "
        vsFilterCategoryID = "CategoryID >=0 "
    End Sub

#Region " Variable Declaration "
    Private MDI As New mdiBusinessSuite2
    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadProductStoreStock is refilling the grid; callers read it through
    ''' NotLoadDataSet.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    Private dvProductStore As New DataView
    Private dsProductStore As New DataSet
    ''' <summary>
    ''' Pixels kept for the row header before the visible columns share the remaining grid width in
    ''' ShowColumn.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57
#End Region

#Region " Public Attributes "
    Public piProductID As Integer
    Public piMaterialID As Integer
    Public pdProductStock As Decimal
    Public psProductNameNo As String
    Public psUnitSign As String
#End Region

#Region " Funtions & Procedures "

    ''' <summary>
    ''' The flag is restored even when the query fails, because sbrFillProductStoreStockGrid catches
    ''' its own errors.
    ''' </summary>
    Public Sub LoadProductStoreStock()
        _NotLoadDataSet = False
        sbrFillProductStoreStockGrid()
        _NotLoadDataSet = True
    End Sub

    Private Sub sbrFillProductStoreStockGrid()

        ' An empty USER_ID selects Windows integrated security; otherwise LOCAL_ADMIN picks the sa
        ' account with SA_PASSWORD, and any other case uses the user's own ID and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If
        End If

        Dim Conn As New SqlConnection(sEagleControlString)
        Dim SQLCommand As String
        Dim dscmd As SqlDataAdapter

        ' With only the defaults set this becomes "SELECT * FROM vProductStore_Stock WHERE
        ' ProductID > 0  ORDER BY  ProductID ".
        SQLCommand = "SELECT * FROM vProductStore_Stock WHERE " & fsFindProductID & fsFindORGANIZATION_ID & fsFindIsMaterial & " ORDER BY " & osSortProductStore

        dscmd = New SqlDataAdapter(SQLCommand, Conn)
        ' The grid is detached before the old rows are cleared, so it does not show a half-emptied
        ' list.
        Me.DataSource = Nothing
        dsProductStore.Clear()
        iRowCount = 0
        Try
            ' Fill opens and closes the connection itself, and the table name must match the
            ' MappingName set in ShowColumn for the column styles to apply.
            dscmd.Fill(dsProductStore, "dtProductStore_Stock")
            iRowCount = dsProductStore.Tables("dtProductStore_Stock").Rows.Count
            ' A new view starts with no row filter, so View settings chosen before a reload apply
            ' again only when a View property is next set.
            dvProductStore = New DataView(dsProductStore.Tables("dtProductStore_Stock"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvProductStore.AllowNew = False
            Me.DataSource = dvProductStore
        Catch ex As Exception
            ' On failure the grid stays detached and RowCount stays 0.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region " More Funtions & Procedures "

    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    Private Sub sbrTransferToVariable()
        ' iRowIndex changes only here, so RowIndex reports the row of the last TransferToVariable
        ' call.
        iRowIndex = Me.CurrentRowIndex

        piProductID = 0
        piMaterialID = 0
        psProductNameNo = ""
        pdProductStock = 0
        psUnitSign = ""

        ' CurrentRowIndex is -1 when there is no current row, and then every public field keeps
        ' its reset value.
        If iRowIndex >= 0 Then
            If IsDBNull(Me.Item(iRowIndex, 0)) = False Then
                Select Case _ShowColumn
                    Case Else
                        ' Column positions follow the Add order in ShowColumn: 0 ProductID, 1
                        ' MaterialID, 2 ProductNameNo, 3 ProductStock, 4 UnitSign; Option Strict
                        ' Off lets the cell objects convert implicitly.
                        piProductID = Me.Item(iRowIndex, 0)
                        If IsDBNull(Me.Item(iRowIndex, 1)) Then
                            piMaterialID = 0
                        Else
                            piMaterialID = CInt(Me.Item(iRowIndex, 1))
                        End If
                        psProductNameNo = Me.Item(iRowIndex, 2)
                        pdProductStock = Me.Item(iRowIndex, 3)
                        psUnitSign = Me.Item(iRowIndex, 4)
                End Select
            End If

        End If
    End Sub

    Private Sub sbrViewProductStore()
        ' Skips rebinding when the combined filter is unchanged and the grid already shows this
        ' view.
        If dvProductStore.RowFilter = vsFilterCategoryID & vsFilterProductID & vsFilterProductNameNo & fsViewDisconProduct AndAlso Me.DataSource Is dvProductStore Then Exit Sub
        ' Unbinding and rebinding makes the grid redraw from the filtered view.
        Me.DataSource = Nothing
        dvProductStore.RowFilter = vsFilterCategoryID & vsFilterProductID & vsFilterProductNameNo & fsViewDisconProduct
        Me.DataSource = dvProductStore
    End Sub
#End Region

#Region " Property - Procedures "

    ' Purpose : Find ProductID
    Dim fsFindProductID As String
    ''' <summary>
    ''' 0 gives all positive IDs, -2 only ID 0, -3 zero or more, and any other value one ID, e.g. 15
    ''' gives " ProductID = 15 ". Used only at the next load.
    ''' </summary>
    Public WriteOnly Property FindByProductID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 : fsFindProductID = " ProductID > 0 "
                Case -2 : fsFindProductID = " ProductID = 0 "
                Case -3 : fsFindProductID = " ProductID >= 0 "
                Case Else : fsFindProductID = " ProductID = " & Value
            End Select
        End Set
    End Property

    ' Purpose : Find ProductID From ORGANIZATION_STOCK
    Dim fsFindORGANIZATION_ID As String
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Any non-negative value selects that organization, -2 drops the condition, -3 keeps
            ' every positive ID, and other negatives fall to an equality test, e.g. -1 gives " AND
            ' OrganizationID = -1 ".
            Select Case Value
                Case Is >= 0 : fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2 : fsFindORGANIZATION_ID = ""
                Case -3 : fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else : fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    Dim fsFindIsMaterial As String
    Public WriteOnly Property FindByIsMaterial() As Boolean
        Set(ByVal Value As Boolean)
            If Value = True Then
                ' True keeps only rows with a positive MaterialID; False adds no condition.
                fsFindIsMaterial = " AND MaterialID >0 "
            Else
                fsFindIsMaterial = ""
            End If
        End Set
    End Property

    ' Purpose : View by Category
    Dim vsFilterCategoryID As String
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or negative keeps every category with a term that is always present, so later
            ' AND pieces can follow it. Example filter: category 4, name "ab", DisconProduct No
            ' gives "CategoryID = 4 AND ProductNameNo LIKE '%ab%'  AND DisconProduct = 0 ".
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If

            sbrViewProductStore()
        End Set
    End Property

    Dim vsFilterProductID As String
    Public WriteOnly Property ViewByProductID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterProductID = " AND ProductID = " & Value.ToString
            Else
                vsFilterProductID = ""
            End If

            sbrViewProductStore()
        End Set
    End Property

    Dim vsFilterProductNameNo As String
    Public WriteOnly Property ViewByProductNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Quotes are doubled and [, ], * and % are bracketed so they match literally
                ' inside the DataView LIKE, e.g. "2*4%" becomes "2[*]4[%]".
                vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterProductNameNo = ""
            End If

            sbrViewProductStore()
        End Set
    End Property

    ' Purpose : View by Discontinued Products
    Dim fsViewDisconProduct As String
    Public WriteOnly Property ViewByDisconProduct() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None (0) removes the discontinued condition.
            Select Case Value
                Case eBoolean.No : fsViewDisconProduct = " AND DisconProduct = 0 "
                Case eBoolean.Yes : fsViewDisconProduct = " AND DisconProduct = 1 "
                Case Else : fsViewDisconProduct = ""
            End Select
            sbrViewProductStore()
        End Set
    End Property

    ' Purpose : Sort data
    Dim osSortProductStore As String
    Dim _SortBy As eSortOrder
    ''' <summary>
    ''' Only the ORDER BY text changes, so the new order shows after the next LoadProductStoreStock.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ProductID : osSortProductStore = " ProductID "
                Case eSortOrder.ProductID_Desc : osSortProductStore = " ProductID DESC "
                Case eSortOrder.ProductNameNo : osSortProductStore = " ProductNameNo "
                Case eSortOrder.ProductNameNo_Desc : osSortProductStore = " ProductNameNo DESC "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Row count of the last successful load, not of the filtered view.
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
    ''' The same DataSet object is cleared and refilled on every load.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsProductStore
        End Get
    End Property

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

    Dim GridStyle As String
    Dim csColumn As String
    Dim _ShowColumn As eGridStyle
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal value As eGridStyle)
            _ShowColumn = value

            ' Rebuilds the styles from scratch on every set, so repeated sets do not stack
            ' columns.
            Me.TableStyles.Clear()

            Dim ProductStockTableStyle As New DataGridTableStyle
            With ProductStockTableStyle
                .MappingName = "dtProductStore_Stock"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            Dim ProductID As New DataGridTextBoxColumn
            With ProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                ' Width 0 keeps the column in the style but hides it; only the layout cases below
                ' widen columns.
                .Width = 0
            End With

            Dim CategoryID As New DataGridTextBoxColumn
            With CategoryID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With

            Dim OrganizationID As New DataGridTextBoxColumn
            With OrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            Dim MaterialID As New DataGridTextBoxColumn
            With MaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                .Width = 0
            End With

            Dim ProductStock As New DataGridTextBoxColumn
            With ProductStock
                .MappingName = "ProductStock"
                .HeaderText = "Stock"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            Dim ProductNameNo As New DataGridTextBoxColumn
            With ProductNameNo
                .MappingName = "ProductNameNo"
                .HeaderText = "Product"
                .Width = 0
            End With

            Dim UnitSign As New DataGridTextBoxColumn
            With UnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With

            With ProductStockTableStyle.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.ProductStock_Auto
                        With ProductNameNo
                            ' Widths split 50/30/20 after the row header, e.g. a 357-pixel grid
                            ' leaves 300, giving 150, 90 and 60.
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.5
                        End With
                        With ProductStock
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.3
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With UnitSign
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.2
                        End With
                End Select

                ' This Add order fixes the column indexes that sbrTransferToVariable reads.
                .Add(ProductID)
                .Add(MaterialID)
                .Add(ProductNameNo)
                .Add(ProductStock)
                .Add(UnitSign)
            End With

            Me.TableStyles.Add(ProductStockTableStyle)
        End Set
    End Property
#End Region

#Region " Enum STATIC "

    ''' <summary>
    ''' None has value 0 and, in ViewByDisconProduct, means no discontinued filter.
    ''' </summary>
    Public Enum eBoolean
        None = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    Public Enum eSortOrder
        ProductID
        ProductID_Desc
        ProductNameNo
        ProductNameNo_Desc
    End Enum

    Public Enum eGridStyle
        ProductStock_Auto
    End Enum
#End Region

End Class
