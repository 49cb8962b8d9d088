' Loads product rows from the vProduct_Item view into this grid and copies the selected row into
' public fields. Filtering happens at two levels. The FindBy* setters build SQL WHERE fragments
' that only take effect on the next LoadProduct call. The ViewBy* setters build a RowFilter that
' is applied at once to the rows already loaded, without going back to the database. SortBy fixes
' the ORDER BY for the next load, and ShowColumn rebuilds the column layout that
' TransferToVariable relies on when it reads columns by position.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Public Class ProductGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        fsFindProductID = " ProductID > 0 "
        ' This matches the default _SortBy value of 0, which is eSortOrder.ProductID.
        osSortProduct = " ProductID "
        vsFilterCategoryID = "CategoryID >=0 "
    End Sub

    Private MDI As New mdiBusinessSuite2
    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' This stays True except while LoadProduct is refilling the grid, so code that reads
    ''' NotLoadDataSet can tell that a reload is in progress.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    Private dvProduct As New DataView
    Private dsProduct As New DataSet
    ''' <summary>
    ''' This is the width reserved for the row header when ShowColumn shares out the grid width
    ''' among the visible columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Runs the query with the current FindBy* and SortBy settings. sbrFillProductGrid catches its
    ''' own exceptions, so the flag is always set back to True.
    ''' </summary>
    Public Sub LoadProduct()
        _NotLoadDataSet = False
        sbrFillProductGrid()
        _NotLoadDataSet = True
    End Sub

#Region " Transfer Variable "
    ''' <summary>
    ''' Call this after the current row changes; the public fields below are only refreshed here.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#Region " Variable "
    ''' <summary>
    ''' These fields hold the row that was current at the last TransferToVariable call. When there
    ''' is no row, or ProductID is null, they are reset to empty values, with piUnitID set to -1.
    ''' </summary>
    Public piProductID As Integer
    Public piItemID As Integer
    Public piCategoryID As Integer
    Public piUnitID As Integer
    Public piProduceTime As Integer
    Public psUnitSign As String
    Public psItemCode As String
    Public psItemName As String
    Public psItemNo As String
    Public psItemNameNo As String
    Public psItemBarCode As String
    Public ptItemFeature As String
    Public ptItemSpecification As String
    Public ptProductNote As String
    Public ptItemNote As String
    Public pbIntangibleItem As Boolean
    Public pbDisconProduct As Boolean
    Public pbDisconItem As Boolean
    Public pgItemPhoto As Byte()
#End Region

#End Region

#Region " Properties "
    ''' <summary>
    ''' This counts every row loaded by the last query, not the rows left visible after a ViewBy*
    ''' filter.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property
    ''' <summary>
    ''' This is the index recorded at the last TransferToVariable call, not a live value.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property
    ''' <summary>
    ''' The same DataSet instance is kept for the grid's whole lifetime. Each load clears it and
    ''' refills it rather than replacing it.
    ''' </summary>
    Public ReadOnly Property [DataSet]() As DataSet
        Get
            Return dsProduct
        End Get
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            ' Any value other than eDesign.No counts as design mode.
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property
#End Region

#Region " Procedure "

    Private Sub sbrFillProductGrid()
        'Database Connect
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                          ";DataBase =" & mdiBusinessSuite2.DATABASE & _
                          ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                            "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                            "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & _
                            "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                            "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                            "; User ID=" & mdiBusinessSuite2.USER_ID & _
                            "; Password=" & mdiBusinessSuite2.PASSWORD & _
                            "; "
        End If

        'Product Grid
        Dim Conn As New SqlConnection(sEagleControlString)

        Try
            Dim strsql As String
            ' Only fsFindProductID has no leading AND, so it must stay first. The other fragments
            ' either start with " AND" or are empty.
            strsql = "SELECT * FROM vProduct_Item WHERE " & _
                fsFindProductID & _
                fsFindCategoryID & _
                fsFindIntangibleItem & _
                fsFindDisconProduct & _
                fsFindORGANIZATION_ID & _
                " ORDER BY " & osSortProduct

            ' Fill opens the connection itself and closes it again when done, which is why Conn is
            ' never opened here.
            Dim Data As New SqlDataAdapter(strsql, Conn)

            ' The grid is unbound before the table is emptied and refilled, so it is not tied to
            ' rows while they are being removed. Clear keeps the table's columns but drops its
            ' rows; without it, Fill would add the new rows after the old ones.
            Me.DataSource = Nothing
            dsProduct.Clear()
            Data.Fill(dsProduct, "dtProduct")
            Me.iRowCount = dsProduct.Tables("dtProduct").Rows.Count
            ' A new DataView starts with an empty RowFilter, so earlier ViewBy* filters no longer
            ' apply after a reload until one of their setters runs again. The table name
            ' "dtProduct" must match the MappingName used in ShowColumn, or the column layout is
            ' not applied.
            dvProduct = New DataView(dsProduct.Tables("dtProduct"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvProduct.AllowNew = False
            Me.DataSource = dvProduct


        Catch err As Exception
            MsgBox(err.Message)
        End Try
    End Sub

    Private Sub sbrTransferToVariable()
        ' The column positions below follow the order in which ShowColumn adds its column styles
        ' (ProductID at 0 through ItemPhoto at 18). Reordering those Add calls would shift every
        ' read here.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            If IsDBNull(Me.Item(iRowIndex, 0)) = False Then
                ' There is only a Case Else branch, so every grid style reads the row the same
                ' way.
                Select Case _ShowColumn
                    Case Else
                        piProductID = Me.Item(iRowIndex, 0)
                        piItemID = Me.Item(iRowIndex, 1)
                        piCategoryID = Me.Item(iRowIndex, 2)
                        piUnitID = Me.Item(iRowIndex, 3)
                        psItemCode = Me.Item(iRowIndex, 4)
                        psItemNameNo = Me.Item(iRowIndex, 5)
                        psItemName = Me.Item(iRowIndex, 6)
                        psItemNo = Me.Item(iRowIndex, 7)
                        ' Only the bar code, feature, the two notes and the photo are checked for
                        ' DBNull. The other columns are assigned directly.
                        psItemBarCode = IIf(IsDBNull(Me.Item(iRowIndex, 8)), "", Me.Item(iRowIndex, 8))
                        psUnitSign = Me.Item(iRowIndex, 9)
                        piProduceTime = Me.Item(iRowIndex, 10)
                        ptItemFeature = IIf(IsDBNull(Me.Item(iRowIndex, 11)), "", Me.Item(iRowIndex, 11))
                        ptItemSpecification = Me.Item(iRowIndex, 12)
                        ptProductNote = IIf(IsDBNull(Me.Item(iRowIndex, 13)), "", Me.Item(iRowIndex, 13))
                        ptItemNote = IIf(IsDBNull(Me.Item(iRowIndex, 14)), "", Me.Item(iRowIndex, 14))
                        pbIntangibleItem = Me.Item(iRowIndex, 15)
                        pbDisconProduct = Me.Item(iRowIndex, 16)
                        pbDisconItem = Me.Item(iRowIndex, 17)
                        pgItemPhoto = IIf(IsDBNull(Me.Item(iRowIndex, 18)), Nothing, Me.Item(iRowIndex, 18))
                End Select
            Else
                ' The first column holds a null ProductID, so the fields are reset exactly as they
                ' are when no row is selected.
                piProductID = 0
                piItemID = 0
                piUnitID = -1
                piCategoryID = 0
                psItemCode = ""
                psItemNameNo = ""
                psItemName = ""
                psItemNo = ""
                psItemBarCode = ""
                psUnitSign = ""
                piProduceTime = 0
                ptItemFeature = ""
                ptItemSpecification = ""
                ptProductNote = ""
                ptItemNote = ""
                pbIntangibleItem = False
                pbDisconProduct = False
                pbDisconItem = False
                pgItemPhoto = Nothing
            End If
        Else
            piProductID = 0
            piItemID = 0
            piUnitID = -1
            piCategoryID = 0
            psItemCode = ""
            psItemNameNo = ""
            psItemName = ""
            psItemNo = ""
            psItemBarCode = ""
            psUnitSign = ""
            piProduceTime = 0
            ptItemFeature = ""
            ptItemSpecification = ""
            ptProductNote = ""
            ptItemNote = ""
            pbIntangibleItem = False
            pbDisconProduct = False
            pbDisconItem = False
            pgItemPhoto = Nothing
        End If
    End Sub

    Private Sub sbrViewProduct()
        ' Rebinding is skipped when the combined filter text has not changed and the view is still
        ' bound. For example, ViewByCategoryID(5) followed by ViewByItemName("Bolt") gives
        ' "CategoryID = 5 AND ItemName ='Bolt' ".
        If dvProduct.RowFilter = vsFilterCategoryID & vsFilterItemName & vsFilterItemNameNo & fsViewDisconProduct AndAlso Me.DataSource Is dvProduct Then Exit Sub
        ' The grid is unbound while the filter changes and then bound again to the same view.
        Me.DataSource = Nothing
        dvProduct.RowFilter = vsFilterCategoryID & vsFilterItemName & vsFilterItemNameNo & fsViewDisconProduct
        Me.DataSource = dvProduct
    End Sub
#End Region

    'ByProduct
#Region "ByProduct"
#Region "FindByProduct"
#Region " Find by SQL "
    ''' <summary>
    ''' These SQL fragments are read only by sbrFillProductGrid, so setting them changes nothing
    ''' until LoadProduct runs.
    ''' </summary>
    Private fsFindProductID As String
    Private fsFindCategoryID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindIntangibleItem As String
    Private fsFindDisconProduct As String

#End Region
    Public WriteOnly Property FindByProductID() As Integer
        Set(ByVal Value As Integer)
            ' Negative codes select ranges. 0 means any positive ID, -2 means only ID 0, -3 means
            ' any non-negative ID, and any other value matches that exact ID.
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
    Public WriteOnly Property FindByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' 0 adds no category condition. -2 keeps only category 0, and -3 keeps every category
            ' above 0.
            Select Case Value
                Case 0
                    fsFindCategoryID = ""
                Case -2
                    fsFindCategoryID = " AND CategoryID =0 "
                Case -3
                    fsFindCategoryID = " AND CategoryID >0 "
                Case Else
                    fsFindCategoryID = " AND CategoryID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Values of 0 or more match that organization exactly. -2 drops the condition, -3
            ' keeps IDs above 0, and -4 keeps IDs of 0 or more. Other negatives, such as -1, fall
            ' to Case Else and give "OrganizationID = -1".
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case -4
                    fsFindORGANIZATION_ID = " AND OrganizationID >=0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByIntangibleItem() As eBoolean
        Set(ByVal Value As eBoolean)
            ' The SQL compares the column against 0 and 1. eBoolean.None, the default, falls to
            ' Case Else and adds no condition.
            Select Case Value
                Case eBoolean.No
                    fsFindIntangibleItem = " AND IntangibleItem = 0 "
                Case eBoolean.Yes
                    fsFindIntangibleItem = " AND IntangibleItem = 1 "
                Case Else
                    fsFindIntangibleItem = ""
            End Select

        End Set
    End Property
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
#End Region

#Region " ViewByProduct "
    Private vsFilterCategoryID As String
    Private vsFilterItemName As String
    Private vsFilterItemNameNo As String
    Private fsViewDisconProduct As String

    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' A value of 0 or below shows every category. The clause is still kept because it is
            ' the one RowFilter clause without a leading AND.
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If
            sbrViewProduct()
        End Set
    End Property
    Public WriteOnly Property ViewByItemName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' This is an exact match. Single quotes are doubled, so O'Neil becomes 'O''Neil'.
                vsFilterItemName = " AND ItemName ='" & Value.Replace("'", "''") & "' "
            Else
                vsFilterItemName = ""
            End If
            sbrViewProduct()
        End Set
    End Property
    Public WriteOnly Property ViewByItemNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' First, [, ], * and % are wrapped in brackets so the LIKE pattern treats them as
                ' plain characters. Then single quotes are doubled. For example, 50% becomes LIKE
                ' '%50[%]%'.
                vsFilterItemNameNo = " AND ItemNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterItemNameNo = ""
            End If
            sbrViewProduct()
        End Set
    End Property
    Public WriteOnly Property ViewByDisconProduct() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    ' The DataView filter syntax uses True and False here, whereas the SQL Find
                    ' fragments use 0 and 1.
                    fsViewDisconProduct = " AND DisconProduct = False "
                Case eBoolean.Yes
                    fsViewDisconProduct = " AND DisconProduct = True "
                Case Else
                    fsViewDisconProduct = ""
            End Select
            sbrViewProduct()
        End Set
    End Property
#End Region

#Region " Sorting Order "
    Public Enum eSortOrder
        ProductID
        ProductID_Desc
        ItemName
        ItemName_Desc
        ItemNo
        ItemNo_Desc
        ItemNameNo
        ItemNameNo_Desc
    End Enum
    Private osSortProduct As String

    ''' <summary>
    ''' The new order applies only at the next LoadProduct, where it becomes the SQL ORDER BY. The
    ''' rows already in the view are not re-sorted.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            Me._SortBy = Value
            Select Case Value
                Case eSortOrder.ProductID
                    osSortProduct = " ProductID "
                Case eSortOrder.ProductID_Desc
                    osSortProduct = " ProductID DESC "
                Case eSortOrder.ItemName
                    osSortProduct = " ItemName "
                Case eSortOrder.ItemName_Desc
                    osSortProduct = " ItemName DESC "
                Case eSortOrder.ItemNo
                    osSortProduct = " ItemNo "
                Case eSortOrder.ItemNo_Desc
                    osSortProduct = " ItemNo DESC "
                Case eSortOrder.ItemNameNo
                    osSortProduct = " ItemName, ItemNo "
                Case eSortOrder.ItemNameNo_Desc
                    ' Only ItemName runs in descending order; ItemNo stays ascending.
                    osSortProduct = " ItemName DESC, ItemNo "
            End Select
        End Set
    End Property
    Private _SortBy As eSortOrder
#End Region

#Region " Grid Style "
    Public Enum eGridStyle
        FullList_Auto
        NameNo_Auto
        ItemList_Auto
    End Enum
    Private GridStyle As String
    Private csColumn As String
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            ' The table style is rebuilt from scratch with every column at width 0, which hides it
            ' in the grid. Each style then widens only its own columns. Widths are taken from the
            ' grid's width at this moment, so this setter has to run again after a resize.
            _ShowColumn = Value
            Dim tsProduct As New DataGridTableStyle
            Me.TableStyles.Clear()
            With tsProduct
                ' This must match the table name that sbrFillProductGrid gives to Fill.
                .MappingName = "dtProduct"
                .AlternatingBackColor = Color.WhiteSmoke
            End With
            Dim csProductID As New DataGridTextBoxColumn
            With csProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With
            Dim csItemID As New DataGridTextBoxColumn
            With csItemID
                .MappingName = "ItemID"
                .HeaderText = "ItmID"
                .Width = 0
            End With
            Dim csCategoryID As New DataGridTextBoxColumn
            With csCategoryID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With
            Dim csUnitID As New DataGridTextBoxColumn
            With csUnitID
                .MappingName = "UnitID"
                .HeaderText = "UntID"
                .Width = 0
            End With
            Dim csItemCode As New DataGridTextBoxColumn
            With csItemCode
                .MappingName = "ItemCode"
                .HeaderText = "Item Code"
                .Width = 0
            End With
            Dim csItemNameNo As New DataGridTextBoxColumn
            With csItemNameNo
                .MappingName = "ItemNameNo"
                .HeaderText = "Item"
                .Width = 0
            End With
            Dim csItemName As New DataGridTextBoxColumn
            With csItemName
                .MappingName = "ItemName"
                .HeaderText = "Item Name"
                .Width = 0
            End With
            Dim csItemNo As New DataGridTextBoxColumn
            With csItemNo
                .MappingName = "ItemNo"
                .HeaderText = "Item No"
                .Width = 0
            End With
            Dim csItemBarCode As New DataGridTextBoxColumn
            With csItemBarCode
                .MappingName = "ItemBarCode"
                .HeaderText = "Bar Code"
                .Width = 0
            End With
            Dim csProduceTime As New DataGridTextBoxColumn
            With csProduceTime
                .MappingName = "ProduceTime"
                .HeaderText = "P.Time"
                .Width = 0
            End With
            Dim csUnitSign As New DataGridTextBoxColumn
            With csUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With
            Dim csItemFeature As New DataGridTextBoxColumn
            With csItemFeature
                .MappingName = "ItemFeature"
                .HeaderText = "Feature"
                .Width = 0
            End With
            Dim csItemSpecification As New DataGridTextBoxColumn
            With csItemSpecification
                .MappingName = "ItemSpecification"
                .HeaderText = "Specification"
                .Width = 0
            End With
            Dim csProductNote As New DataGridTextBoxColumn
            With csProductNote
                .MappingName = "ProductNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            Dim csItemNote As New DataGridTextBoxColumn
            With csItemNote
                .MappingName = "ItemNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            Dim csIntangibleItem As New DataGridBoolColumn
            With csIntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With
            Dim csDisconProduct As New DataGridBoolColumn
            With csDisconProduct
                .MappingName = "DisconProduct"
                .HeaderText = "Discon"
                .Width = 0
            End With
            Dim csDisconItem As New DataGridBoolColumn
            With csDisconItem
                .MappingName = "DisconItem"
                .HeaderText = "Discon"
                .Width = 0
            End With
            Dim csItemPhoto As New DataGridTextBoxColumn
            With csItemPhoto
                .MappingName = "ItemPhoto"
                .HeaderText = "Item Photo"
                .Width = 0
            End With

            With tsProduct.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.FullList_Auto
                        ' 120 pixels are reserved for the three fixed 40-pixel columns, and the
                        ' percentages add up to 1.0. For example, with Width 800 there are
                        ' 800-57-120 = 623 pixels to share, so the item code column gets 62
                        ' pixels.
                        csItemCode.Width = (Me.Width - iRowHeaderWidth - 120) * 0.1
                        csItemName.Width = (Me.Width - iRowHeaderWidth - 120) * 0.2
                        csItemNo.Width = (Me.Width - iRowHeaderWidth - 120) * 0.2
                        csUnitSign.Width = (Me.Width - iRowHeaderWidth - 120) * 0.05
                        With csProduceTime
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        csItemFeature.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                        csItemSpecification.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                        csProductNote.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                        With csIntangibleItem
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With csDisconProduct
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    Case eGridStyle.NameNo_Auto
                        csItemName.Width = (Me.Width - iRowHeaderWidth - 0) * 0.5
                        csItemNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.5
                    Case eGridStyle.ItemList_Auto
                        csItemNameNo.Width = (Me.Width - iRowHeaderWidth - 0) * 1
                End Select
                ' Hidden columns are still added, because TransferToVariable reads all 19 of them
                ' by position in this order.
                .Add(csProductID)
                .Add(csItemID)
                .Add(csCategoryID)
                .Add(csUnitID)
                .Add(csItemCode)
                .Add(csItemNameNo)
                .Add(csItemName)
                .Add(csItemNo)
                .Add(csItemBarCode)
                .Add(csUnitSign)
                .Add(csProduceTime)
                .Add(csItemFeature)
                .Add(csItemSpecification)
                .Add(csProductNote)
                .Add(csItemNote)
                .Add(csIntangibleItem)
                .Add(csDisconProduct)
                .Add(csDisconItem)
                .Add(csItemPhoto)
            End With
            Me.TableStyles.Add(tsProduct)
        End Set
    End Property
    Private _ShowColumn As eGridStyle
#End Region
#End Region

#Region " Enums "
    Public Enum eBoolean
        ''' <summary>
        ''' None is the default value, and it leaves the matching condition out altogether.
        ''' </summary>
        None = 0
        Yes = 1
        No = 2
    End Enum
    Public Enum eDesign
        No = 0
        Yes = 1
    End Enum
#End Region
End Class
