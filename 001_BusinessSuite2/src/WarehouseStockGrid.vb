''' <summary>
''' A data grid that loads rows of the SQL Server view vWarehouse_Stock into a DataSet and shows
''' them through a DataView. The Find and SortBy properties only store WHERE and ORDER BY fragments,
''' which take effect on the next LoadWarehouseStock call. The View properties rebuild the
''' DataView's RowFilter and apply it at once, in memory. ShowColumn builds the column layout, and
''' its column order is what TransferToVariable relies on when it copies the current row into the
''' public fields.
''' </summary>
Public Class WarehouseStockGrid

    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Number of rows from the last successful fill; it is set to 0 when a fill throws.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Set only by sbrTransferToVariable from CurrentRowIndex, so it is -1 when the grid has no
    ''' current row.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadWarehouseStock is filling, so code reacting to the DataSource being
    ''' reset can tell a reload from other activity through NotLoadDataSet.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean       ' Designing -> bDesign= True: Have to set bDesign = False after using (in frmInventory_Control)
    Private sEagleControlString As String
    Private dvWarehouse As New DataView
    Private dsWarehouse As New DataSet
    Dim iRowHeaderWidth As Integer = 57
    Public piMaterialID As Integer
    Public piProductID As Integer
    Public pdMaterialStock As Decimal
    Public psMaterialNameNo As String
    Public psUnitSign As String

    ''' <summary>
    ''' SQL fragments joined directly after WHERE: this one must be a complete condition, and the
    ''' next two must start with " AND " or be empty (an unset field joins as empty).
    ''' </summary>
    Private fsFindMaterialID As String
    Private fsFindORGANIZATION_ID As String      'cho Invoice_Control
    Private fsFindIsProduct As String
    ''' <summary>
    ''' RowFilter fragments joined in the same way: the category part is the leading condition, and
    ''' the other parts start with " AND " or are empty.
    ''' </summary>
    Private vsFilterCategoryID As String
    Private vsFilterMaterialID As String
    Private vsFilterMaterialNameNo As String
    Private fsViewDisconMaterial As String
    Private osSortWarehouse As String
    Private _SortBy As eSortOrder
    Private GridStyle As String
    Private csColumn As String
    Private _ShowColumn As eGridStyle

    ''' <summary>
    ''' Defaults mean a fill before any Find or SortBy call selects every MaterialID above 0,
    ''' ordered by MaterialID, and the category filter always has a valid leading clause.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fsFindMaterialID = " MaterialID > 0 "
        osSortWarehouse = " MaterialID "
        vsFilterCategoryID = "CategoryID >=0 "

    End Sub


    ''' <summary>
    ''' Use this after setting the Find and SortBy properties; the flag is restored to True once the
    ''' fill has finished or failed.
    ''' </summary>
    Public Sub LoadWarehouseStock()
        _NotLoadDataSet = False
        Call sbrFillWarehouseStockGrid()
        _NotLoadDataSet = True
    End Sub

    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub


    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As System.Data.DataSet
        Get
            Return dsWarehouse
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

    ''' <summary>
    ''' Chooses the connection string in three ways: an empty USER_ID means Windows integrated
    ''' security, LOCAL_ADMIN means the sa login with SA_PASSWORD, and otherwise USER_ID and
    ''' PASSWORD are used.
    ''' </summary>
    Private Sub sbrFillWarehouseStockGrid()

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
                  "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & _
                  "; "
        End If

        Dim conEagleControl As SqlClient.SqlConnection = New SqlClient.SqlConnection(sEagleControlString)
        ' Example: FindByMaterialID 0, FindByORGANIZATION_ID 5 and FindByIsProduct True give
        ' "WHERE  MaterialID > 0  AND OrganizationID = 5 AND ProductID >0  ORDER BY  MaterialID ".
        Dim sSQLEagleControl As String = "SELECT * FROM vWarehouse_Stock " & _
            "WHERE " & fsFindMaterialID & fsFindORGANIZATION_ID & fsFindIsProduct & _
            " ORDER BY " & osSortWarehouse
        ' The adapter opens and closes the connection itself during Fill, so no explicit Open or
        ' Close is needed.
        Dim sdaOrder As New SqlClient.SqlDataAdapter(sSQLEagleControl, conEagleControl)
        DataSource = Nothing
        ' Clear empties the rows but keeps the existing table, so Fill refills the same
        ' "dtWarehouse_Stock" table that the table style maps to.
        dsWarehouse.Clear()
        Try
            sdaOrder.Fill(dsWarehouse, "dtWarehouse_Stock")
            iRowCount = dsWarehouse.Tables("dtWarehouse_Stock").Rows.Count
            ' The new view starts with no RowFilter, so View filters set before a reload no longer
            ' apply until a View property is set again.
            dvWarehouse = New DataView(dsWarehouse.Tables("dtWarehouse_Stock"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvWarehouse.AllowNew = False
            DataSource = dvWarehouse
        Catch ex As Exception
            ' On failure the grid stays unbound, because DataSource was set to Nothing above, and
            ' the message is shown to the user.
            iRowCount = 0
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads grid columns 0 to 4 by position; with the style from ShowColumn these are MaterialID,
    ''' ProductID, MaterialNameNo, MaterialStock and UnitSign.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = CurrentRowIndex
        ' The outputs are cleared first, so with no current row or a null MaterialID callers see
        ' zeros and empty strings instead of values left from an earlier row.
        piMaterialID = 0
        piProductID = 0
        psMaterialNameNo = ""
        pdMaterialStock = 0
        psUnitSign = ""

        If iRowIndex >= 0 Then
            If IsDBNull(Item(iRowIndex, 0)) = False Then
                Dim iMovementRuleTypeID As eGridStyle
                iMovementRuleTypeID = _ShowColumn
                piMaterialID = Item(iRowIndex, 0)
                ' A missing ProductID is read as 0, matching the FindByIsProduct rule that a
                ' product has ProductID above 0.
                If IsDBNull(Item(iRowIndex, 1)) = True Then
                    piProductID = 0
                Else
                    piProductID = Item(iRowIndex, 1)
                End If
                psMaterialNameNo = Item(iRowIndex, 2)
                pdMaterialStock = Item(iRowIndex, 3)
                psUnitSign = Item(iRowIndex, 4)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Skips the work when the filter is unchanged and the view is already bound; otherwise it
    ''' unbinds, applies the filter and rebinds. Example: category 3 and name "ab" give "CategoryID
    ''' = 3 AND MaterialNameNo LIKE '%ab%' ".
    ''' </summary>
    Private Sub sbrViewWarehouse()
        If dvWarehouse.RowFilter = vsFilterCategoryID & vsFilterMaterialID & vsFilterMaterialNameNo & fsViewDisconMaterial AndAlso DataSource Is dvWarehouse Then Exit Sub
        DataSource = Nothing
        dvWarehouse.RowFilter = vsFilterCategoryID & vsFilterMaterialID & vsFilterMaterialNameNo & fsViewDisconMaterial
        DataSource = dvWarehouse
    End Sub


    ''' <summary>
    ''' 0 selects every positive ID, -2 only ID 0, -3 every ID from 0 up, and any other value an
    ''' exact match, e.g. 7 gives " MaterialID = 7 ". Nothing reloads until LoadWarehouseStock.
    ''' </summary>
    Public WriteOnly Property FindByMaterialID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindMaterialID = " MaterialID > 0 "
                Case -2
                    fsFindMaterialID = " MaterialID = 0 "
                Case -3
                    '        'Chon Material Trong Category, Ma Material chua duoc duyet lap
                    fsFindMaterialID = " MaterialID >= 0 "
                Case Else
                    fsFindMaterialID = " MaterialID = " & CType(Value, String)
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Because Is >= 0 is tested first, Case Else only receives negatives other than -2 and
            ' -3, e.g. -1 gives " AND OrganizationID = -1".
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CType(Value, String)
                Case -2
                    '       'Chon Product/Material Trong bang Material,Ma Material chua duoc duyet
                    fsFindORGANIZATION_ID = ""
                Case -3
                    '        'Chon Product/Material Trong Category, Ma Material chua duoc duyet lap
                    fsFindORGANIZATION_ID = " AND OrganizationID >0  "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CType(Value, String)
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByIsProduct() As Boolean
        Set(ByVal Value As Boolean)
            If Value = True Then
                fsFindIsProduct = " AND ProductID >0 "
            Else
                fsFindIsProduct = ""
            End If
        End Set
    End Property

    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or a negative value shows every category; "CategoryID >=0 " keeps a leading
            ' condition so the later " AND " fragments still form a valid filter.
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If
            Call sbrViewWarehouse()
        End Set
    End Property

    Public WriteOnly Property ViewByMaterialID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterMaterialID = " AND MaterialID = " & Value.ToString
            Else
                vsFilterMaterialID = ""
            End If
            Call sbrViewWarehouse()
        End Set
    End Property

    Public WriteOnly Property ViewByMaterialNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' The regex wraps [, ], * and % in brackets so LIKE treats them as literal text,
                ' then single quotes are doubled. Example: "5%" becomes "%5[%]%".
                vsFilterMaterialNameNo = " AND MaterialNameNo LIKE '%" & Replace(System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]"), "'", "''") & "%' "
            Else
                vsFilterMaterialNameNo = ""
            End If
            Call sbrViewWarehouse()
        End Set
    End Property

    Public WriteOnly Property ViewByDisconMaterial() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsViewDisconMaterial = " AND DisconMaterial = False "
                Case eBoolean.Yes
                    fsViewDisconMaterial = " AND DisconMaterial = True "
                ' None leaves the filter out, so discontinued and current materials both show.
                Case Else
                    fsViewDisconMaterial = ""
            End Select
            Call sbrViewWarehouse()
        End Set
    End Property

    Public Enum eSortOrder
        MaterialID
        MaterialID_Desc
        MaterialNameNo
        MaterialNameNo_Desc
    End Enum

    ''' <summary>
    ''' Changes only the stored ORDER BY text; the grid is not re-sorted until the next
    ''' LoadWarehouseStock.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.MaterialID
                    osSortWarehouse = " MaterialID "
                Case eSortOrder.MaterialID_Desc
                    osSortWarehouse = " MaterialID DESC "
                Case eSortOrder.MaterialNameNo
                    osSortWarehouse = " MaterialNameNo  "
                Case eSortOrder.MaterialNameNo_Desc
                    osSortWarehouse = " MaterialNameNo DESC "
            End Select
        End Set
    End Property

    Public Enum eBoolean
        None   'Hoac bo qua khi muon view ca Yes va No
        Yes
        No
    End Enum

    Public Enum eGridStyle
        MaterialStock_Auto
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' Rebuilds the single table style mapped to "dtWarehouse_Stock", the table name used in the
    ''' fill. Column widths come from the current control width, so setting this before the grid is
    ''' sized gives other widths. CategoryID and OrganizationID styles are built but not added, so
    ''' they are not shown.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            TableStyles.Clear()
            Dim dtsWarehouse As New DataGridTableStyle
            With dtsWarehouse
                .MappingName = "dtWarehouse_Stock"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            'MaterialID
            Dim cMaterialID As New DataGridTextBoxColumn
            With cMaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                ' A width of 0 keeps the ID column in the style, so TransferToVariable can still
                ' read it, while hiding it from view.
                .Width = 0
            End With

            'CategoryID
            Dim cProductID As New DataGridTextBoxColumn
            With cProductID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With

            'OrganizationID
            Dim cOrganizationID As New DataGridTextBoxColumn
            With cOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            'PrdID
            Dim cPrdID As New DataGridTextBoxColumn
            With cPrdID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With

            'Material Qty
            Dim cMaterialStock As New DataGridTextBoxColumn
            With cMaterialStock
                .MappingName = "MaterialStock"
                .HeaderText = "Stock"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With

            'MaterialNameNo
            Dim cMaterialNameNo As New DataGridTextBoxColumn
            With cMaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With

            'UnitSign
            Dim cUnitSign As New DataGridTextBoxColumn
            With cUnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With

            With dtsWarehouse.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.MaterialStock_Auto
                        ' Width minus the 57-pixel row header is split 50/30/20. Example: width
                        ' 557 leaves 500, giving name 250, stock 150 and unit 100.
                        cMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.5
                        With cMaterialStock
                            .Width = (Me.Width - iRowHeaderWidth - 0) * 0.3
                            .Alignment = HorizontalAlignment.Right
                        End With
                        cUnitSign.Width = (Me.Width - iRowHeaderWidth - 0) * 0.2

                End Select

                ' This add order sets the column positions 0 to 4 that sbrTransferToVariable
                ' reads, so it must match that method.
                .Add(cMaterialID)
                .Add(cPrdID)
                .Add(cMaterialNameNo)
                .Add(cMaterialStock)
                .Add(cUnitSign)

            End With
            TableStyles.Add(dtsWarehouse)
        End Set
    End Property


End Class
