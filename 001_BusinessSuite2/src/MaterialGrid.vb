' Loads rows of the vMaterial_Item view from SQL Server into a Windows Forms DataGrid and copies
' the current row into public fields. The Find properties and SortBy build WHERE and ORDER BY
' fragments. LoadMaterial joins these into one SELECT, so they must be set before loading. The
' View properties instead set a RowFilter on the in-memory DataView, which is applied at once with
' no new query. ShowColumn builds the table style that sets which columns show and in what order.
' TransferToVariable reads cells by that same order.
Imports System.Data.SqlClient

Partial Public Class MaterialGrid
    Inherits System.Windows.Forms.DataGrid

    ''' <summary>
    ''' Source of the server, database and login values read each time the connection string is
    ''' built.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Row count of the last fill, taken from the table and not the view, so RowFilter does not
    ''' change it; 0 after a failed load.
    ''' </summary>
    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' True except while LoadMaterial is filling, so NotLoadDataSet reads False only during a load.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    Private dvMaterial As New DataView
    Private dsMaterial As New DataSet
    ''' <summary>
    ''' Pixels taken off the grid width before ShowColumn shares out column widths.
    ''' </summary>
    Dim iRowHeaderWidth As Integer = 57
    ''' <summary>
    ''' Snapshot of the current row, written only by TransferToVariable; the values stay until the
    ''' next call.
    ''' </summary>
    Public piMaterialID As Integer
    Public piItemID As Integer
    Public piCategoryID As Integer
    Public piUnitID As Integer
    Public piLeadTime As Integer
    Public psUnitSign As String
    Public psItemCode As String
    Public psItemNameNo As String
    Public psItemName As String
    Public psItemNo As String
    Public psItemBarCode As String
    Public ptItemFeature As String
    Public ptItemSpecification As String
    Public ptMaterialNote As String
    Public ptItemNote As String
    Public pbIntangibleItem As Boolean
    Public pbDisconMaterial As Boolean
    Public pbDisconItem As Boolean
    Public pgItemPhoto As Byte()

    Public Sub New()
        MyBase.New()

        'Required by Windows Form designer
        InitializeComponent()

        ' Defaults so the first query and first view filter are well formed: all positive
        ' MaterialIDs, sorted by MaterialID, any non-negative category. Find fragments that are
        ' never set stay Nothing, which & joins as an empty string, so they add no condition.
        fsFindMaterialID = " MaterialID > 0 "
        osSortMaterial = " MaterialID "
        vsFilterCategoryID = "CategoryID >=0 "
    End Sub

#Region "sub"
    Public Sub LoadMaterial()
        ' The flag is reset afterwards without a Finally; this holds because sbrFillMaterialGrid
        ' catches every exception itself.
        _NotLoadDataSet = False
        Call sbrFillMaterialGrid()
        _NotLoadDataSet = True
    End Sub

    Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Builds the connection string, runs the combined SELECT into dsMaterial and binds the grid to
    ''' a new DataView over the result.
    ''' </summary>
    Private Sub sbrFillMaterialGrid()

        ' Three login modes: an empty USER_ID means Windows integrated security; LOCAL_ADMIN means
        ' the sa account with SA_PASSWORD; otherwise USER_ID with PASSWORD.
        If MDI.USER_ID = "" Then
            sEagleControlString = "Server=" & MDI.SERVER_NAME & _
                                  ";DataBase =" & MDI.DATABASE & _
                                  ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If MDI.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & MDI.SERVER_NAME & _
                                      "; DataBase =" & MDI.DATABASE & _
                                      "; User ID=sa" & _
                                      "; Password=" & MDI.SA_PASSWORD & _
                                      "; "
            Else
                sEagleControlString = "Server=" & MDI.SERVER_NAME & _
                                      "; DataBase =" & MDI.DATABASE & _
                                      "; User ID=" & MDI.USER_ID & _
                                      "; Password=" & MDI.PASSWORD & _
                                      "; "
            End If
        End If

        Dim sEagleSource As New SqlConnection(sEagleControlString)

        Try
            ' Only fsFindMaterialID lacks a leading AND, so it must stay first. For example,
            ' FindByMaterialID = 5 and FindByCategoryID = -3 give WHERE  MaterialID = 5  AND
            ' CategoryID >0  ORDER BY  MaterialID.
            Dim sSelectCommand As String = "SELECT * FROM vMaterial_Item WHERE " & _
                                            fsFindMaterialID & _
                                            fsFindCategoryID & _
                                            fsFindIntangibleItem & _
                                            fsFindDisconMaterial & _
                                            fsFindORGANIZATION_ID & _
                                            " ORDER BY " & osSortMaterial

            ' The adapter opens and closes the connection itself when it finds it closed, so it is
            ' never opened here.
            Dim sEagleAdapter As New SqlDataAdapter(sSelectCommand, sEagleSource)

            ' Unbinding first keeps the grid from reacting while the bound table is cleared and
            ' refilled.
            Me.DataSource = Nothing
            ' Fill appends to an existing table of the same name, so clearing first stops rows
            ' from doubling on each reload; the schema is kept.
            dsMaterial.Clear()
            sEagleAdapter.Fill(dsMaterial, "dtMaterial")
            iRowCount = dsMaterial.Tables("dtMaterial").Rows.Count

            ' A fresh DataView starts with no RowFilter, so a View filter set before this load
            ' does not apply until a View property is set again.
            dvMaterial = New DataView(dsMaterial.Tables("dtMaterial"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvMaterial.AllowNew = False
            Me.DataSource = dvMaterial

        Catch eEx As Exception
            ' The grid stays unbound, because DataSource was set to Nothing before the fill.
            iRowCount = 0
            MsgBox(eEx.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current grid row into the public fields, or resets them to defaults when there is
    ''' no current row or its first cell is DBNull.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when the grid has no current row, which leads to the reset branch
        ' below.
        iRowIndex = CurrentRowIndex
        If iRowIndex >= 0 Then
            ' Cells are read by position. The positions follow the order ShowColumn adds column
            ' styles, 0 MaterialID through 18 ItemPhoto, so the two lists must change together.
            If IsDBNull(Me(iRowIndex, 0)) = False Then
                With _ShowColumn
                    ' The four ID columns are read without a DBNull check; fnCell covers the rest.
                    piMaterialID = Me(iRowIndex, 0)
                    piItemID = Me(iRowIndex, 1)
                    piCategoryID = Me(iRowIndex, 2)
                    piUnitID = Me(iRowIndex, 3)
                    psItemCode = fnCell(4, "")
                    psItemNameNo = fnCell(5, "")
                    psItemName = fnCell(6, "")
                    psItemNo = fnCell(7, "")
                    psItemBarCode = fnCell(8, "")
                    psUnitSign = fnCell(9, "")
                    piLeadTime = fnCell(10, 0)
                    ptItemFeature = fnCell(11, "")
                    ptItemSpecification = fnCell(12, "")
                    ptMaterialNote = fnCell(13, "")
                    ptItemNote = fnCell(14, "")
                    pbIntangibleItem = fnCell(15, False)
                    pbDisconMaterial = fnCell(16, False)
                    pbDisconItem = fnCell(17, False)
                    pgItemPhoto = fnCell(18, Nothing)
                End With
            Else
                piMaterialID = 0
                piItemID = 0
                piCategoryID = 0
                ' UnitID resets to -1 while the other IDs reset to 0.
                piUnitID = -1
                psItemCode = ""
                psItemNameNo = ""
                psItemName = ""
                psItemNo = ""
                psItemBarCode = ""
                psUnitSign = ""
                piLeadTime = 0
                ptItemFeature = ""
                ptItemSpecification = ""
                ptMaterialNote = ""
                ptItemNote = ""
                pbIntangibleItem = False
                pbDisconMaterial = False
                pbDisconItem = False
                pgItemPhoto = Nothing
            End If
        Else
            piMaterialID = 0
            piItemID = 0
            piCategoryID = 0
            piUnitID = -1
            psItemCode = ""
            psItemNameNo = ""
            psItemName = ""
            psItemNo = ""
            psItemBarCode = ""
            psUnitSign = ""
            piLeadTime = 0
            ptItemFeature = ""
            ptItemSpecification = ""
            ptMaterialNote = ""
            ptItemNote = ""
            pbIntangibleItem = False
            pbDisconMaterial = False
            pbDisconItem = False
            pgItemPhoto = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads the cell at iRowIndex, so iRowIndex must be set first. It returns oDefault for DBNull;
    ''' for example, an empty LeadTime cell gives 0.
    ''' </summary>
    Private Function fnCell(ByVal iColumn As Integer, ByVal oDefault As Object) As Object
        Dim oValue As Object = Me(iRowIndex, iColumn)
        If IsDBNull(oValue) Then Return oDefault
        Return oValue
    End Function

    ''' <summary>
    ''' Rebuilds the RowFilter from the four View fragments and rebinds, unless that filter is
    ''' already set and the grid is already bound to dvMaterial.
    ''' </summary>
    Private Sub sbrViewMaterial()
        ' vsFilterCategoryID is never empty and has no leading AND, so it must lead. For example,
        ' ViewByCategoryID = 7 plus ViewByItemNameNo = ab gives CategoryID = 7 AND ItemNameNo LIKE
        ' '%ab%'.
        If dvMaterial.RowFilter = vsFilterCategoryID & vsFilterItemName & vsFilterItemNameNo & fsViewDisconMaterial AndAlso Me.DataSource Is dvMaterial Then Exit Sub
        ' The grid is unbound while the filter changes and then rebound, so it picks up the
        ' filtered rows.
        Me.DataSource = Nothing
        dvMaterial.RowFilter = vsFilterCategoryID & vsFilterItemName & vsFilterItemNameNo & fsViewDisconMaterial
        Me.DataSource = dvMaterial
    End Sub
#End Region

#Region "Property"
    ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property

    ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' Returns the live dsMaterial instance that each load clears and refills.
    ''' </summary>
    ReadOnly Property DataSet() As DataSet
        Get
            Return dsMaterial
        End Get
    End Property

    ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' Only eDesign.No clears bDesign; any other value sets it.
    ''' </summary>
    WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

    Enum eGridStyle
        FullList_Auto
        NameNo_Auto
        ItemList_Auto
    End Enum

    Enum eDesign
        No
        Yes
    End Enum
#End Region

#Region "Find Property"
    ''' <summary>
    ''' None means no condition; Yes and No add a condition on a bit column.
    ''' </summary>
    Enum eBoolean
        None
        Yes
        No
    End Enum

    Private fsFindMaterialID As String
    ''' <summary>
    ''' 0 gives MaterialID &gt; 0, the default; -2 gives exactly 0; -3 gives 0 and above. Any other
    ''' value, including other negatives, is an exact match.
    ''' </summary>
    WriteOnly Property FindByMaterialID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindMaterialID = " MaterialID > 0 "
                Case -2
                    fsFindMaterialID = " MaterialID = 0 "
                Case -3
                    fsFindMaterialID = " MaterialID >= 0 "
                Case Else
                    fsFindMaterialID = " MaterialID = " & Value
            End Select
        End Set
    End Property

    Private fsFindCategoryID As String
    ''' <summary>
    ''' 0 gives no category condition; -2 gives category 0 only; -3 gives any positive category; any
    ''' other value is an exact match.
    ''' </summary>
    WriteOnly Property FindByCategoryID() As Integer
        Set(ByVal Value As Integer)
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

    Private fsFindORGANIZATION_ID As String
    WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Is >= 0 is tested first, so 0 is an exact match on OrganizationID 0. -2 removes the
            ' condition, -3 keeps positive IDs, -4 keeps non-negative IDs, and other negatives are
            ' exact matches.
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

    Private fsFindIntangibleItem As String
    WriteOnly Property FindByIntangibleItem() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    ' SQL Server compares bit columns with 0 and 1. The View filter below uses
                    ' True and False instead, because it runs as a DataView expression.
                    fsFindIntangibleItem = " AND IntangibleItem = 0 "
                Case eBoolean.Yes
                    fsFindIntangibleItem = " AND IntangibleItem = 1 "
                Case Else
                    fsFindIntangibleItem = ""
            End Select
        End Set
    End Property

    Private fsFindDisconMaterial As String
    WriteOnly Property FindByDisconMaterial() As eBoolean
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

#End Region

#Region "View Property"
    Private vsFilterCategoryID As String
    WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or a negative value shows every non-negative category, the same text the
            ' constructor sets.
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If
            Call sbrViewMaterial()
        End Set
    End Property

    Private vsFilterItemName As String
    WriteOnly Property ViewByItemName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Exact match; a single quote is doubled so the value stays one literal in the
                ' DataView expression.
                vsFilterItemName = " AND ItemName = '" & Value.Replace("'", "''") & "' "
            Else
                vsFilterItemName = ""
            End If
            Call sbrViewMaterial()
        End Set
    End Property

    Private vsFilterItemNameNo As String
    WriteOnly Property ViewByItemNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Substring match. The brackets, * and % in the value are each wrapped in brackets
                ' so the DataView LIKE treats them literally, then quotes are doubled; for
                ' example, a%b becomes LIKE '%a[%]b%'.
                vsFilterItemNameNo = " AND ItemNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterItemNameNo = ""
            End If
            Call sbrViewMaterial()
        End Set
    End Property

    Private fsViewDisconMaterial As String
    WriteOnly Property ViewByDisconMaterial() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    ' The DataTable holds bit columns as Boolean, so the expression compares with
                    ' False and True rather than 0 and 1.
                    fsViewDisconMaterial = " AND DisconMaterial = False "
                Case eBoolean.Yes
                    fsViewDisconMaterial = " AND DisconMaterial = True "
                Case Else
                    fsViewDisconMaterial = ""
            End Select
            Call sbrViewMaterial()
        End Set
    End Property
#End Region

#Region "View Property"
    Enum eSortOrder
        MaterialID
        MaterialID_Desc
        ItemName
        ItemName_Desc
        ItemNo
        ItemNo_Desc
        ItemNameNo
        ItemNameNo_Desc
    End Enum

    Private osSortMaterial As String
    Private _SortBy As eSortOrder
    ''' <summary>
    ''' Stores the choice and its ORDER BY text; the sort takes effect only at the next
    ''' LoadMaterial. The enum default MaterialID matches the constructor's default text.
    ''' </summary>
    Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.MaterialID
                    osSortMaterial = " MaterialID "
                Case eSortOrder.MaterialID_Desc
                    osSortMaterial = " MaterialID DESC "
                Case eSortOrder.ItemName
                    osSortMaterial = " ItemName "
                Case eSortOrder.ItemName_Desc
                    osSortMaterial = " ItemName DESC "
                Case eSortOrder.ItemNo
                    osSortMaterial = " ItemNo "
                Case eSortOrder.ItemNo_Desc
                    osSortMaterial = " ItemNo DESC "
                Case eSortOrder.ItemNameNo
                    osSortMaterial = " ItemName, ItemNo  "
                Case eSortOrder.ItemNameNo_Desc
                    ' Only ItemName is descending here; ItemNo stays ascending within each name.
                    osSortMaterial = " ItemName DESC, ItemNo "
            End Select
        End Set
    End Property
#End Region

#Region "Style Property"
    Dim GridStyle As String
    Dim csColumn As String
    Private _ShowColumn As eGridStyle
    ''' <summary>
    ''' Replaces the grid's table style with one mapped to the dtMaterial table that the fill
    ''' creates. Widths are computed from the current grid width, so a later resize keeps the old
    ''' widths until this is set again.
    ''' </summary>
    Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            Me.TableStyles.Clear()
            Dim dgTableStyleMaterial As New DataGridTableStyle
            With dgTableStyleMaterial
                .MappingName = "dtMaterial"
                .AlternatingBackColor = System.Drawing.Color.WhiteSmoke
            End With

            'Pk Column
            Dim bMaterialID As New DataGridTextBoxColumn
            With bMaterialID
                .MappingName = "MaterialID"    'Column Name From SQL Server
                .HeaderText = "MatID"       'Column Name If you want to change
                ' Width 0 hides a column; only the columns the chosen style sizes below become
                ' visible.
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            'Pk Column
            Dim bItemID As New DataGridTextBoxColumn
            With bItemID
                .MappingName = "ItemID"    'Column Name From SQL Server
                .HeaderText = "ItmID"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            'Pk Column
            Dim bCategoryID As New DataGridTextBoxColumn
            With bCategoryID
                .MappingName = "CategoryID"    'Column Name From SQL Server
                .HeaderText = "CatID"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            'Pk Column
            Dim bUnitID As New DataGridTextBoxColumn
            With bUnitID
                .MappingName = "UnitID"    'Column Name From SQL Server
                .HeaderText = "UntID"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemCode As New DataGridTextBoxColumn
            With bItemCode
                .MappingName = "ItemCode"    'Column Name From SQL Server
                .HeaderText = "Item Code"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemNameNo As New DataGridTextBoxColumn
            With bItemNameNo
                .MappingName = "ItemNameNo"    'Column Name From SQL Server
                .HeaderText = "Item"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemName As New DataGridTextBoxColumn
            With bItemName
                .MappingName = "ItemName"    'Column Name From SQL Server
                .HeaderText = "Item Name"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemNo As New DataGridTextBoxColumn
            With bItemNo
                .MappingName = "ItemNo"    'Column Name From SQL Server
                .HeaderText = "Item No"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemBarCode As New DataGridTextBoxColumn
            With bItemBarCode
                .MappingName = "ItemBarCode"    'Column Name From SQL Server
                .HeaderText = "Bar Code"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bLeadTime As New DataGridTextBoxColumn
            With bLeadTime
                .MappingName = "LeadTime"    'Column Name From SQL Server
                .HeaderText = "L.Time"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bUnitSign As New DataGridTextBoxColumn
            With bUnitSign
                .MappingName = "UnitSign"    'Column Name From SQL Server
                .HeaderText = "Unit"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemFeature As New DataGridTextBoxColumn
            With bItemFeature
                .MappingName = "ItemFeature"    'Column Name From SQL Server
                .HeaderText = "Feature"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemSpecification As New DataGridTextBoxColumn
            With bItemSpecification
                .MappingName = "ItemSpecification"    'Column Name From SQL Server
                .HeaderText = "Specification"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bMaterialnote As New DataGridTextBoxColumn
            With bMaterialnote
                .MappingName = "MaterialNote"    'Column Name From SQL Server
                .HeaderText = "Note"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemNote As New DataGridTextBoxColumn
            With bItemNote
                .MappingName = "ItemNote"    'Column Name From SQL Server
                .HeaderText = "Note"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bIsProduct As New DataGridBoolColumn
            With bIsProduct
                .MappingName = "IsProduct"    'Column Name From SQL Server
                .HeaderText = "IsProd"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bitIntangibleItem As New DataGridBoolColumn
            With bitIntangibleItem
                .MappingName = "IntangibleItem"    'Column Name From SQL Server
                .HeaderText = "Intang"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bitDisconMaterial As New DataGridBoolColumn
            With bitDisconMaterial
                .MappingName = "DisconMaterial"    'Column Name From SQL Server
                .HeaderText = "Discon"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bitDisconItem As New DataGridBoolColumn
            With bitDisconItem
                .MappingName = "DisconItem"    'Column Name From SQL Server
                .HeaderText = "Discon"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim bItemPhoto As New DataGridTextBoxColumn
            With bItemPhoto
                .MappingName = "ItemPhoto"    'Column Name From SQL Server
                .HeaderText = "Item Photo"       'Column Name If you want to change
                .Width = 0                   'Column Width //Depend On Gird Style
            End With

            Dim cbMaterial As GridColumnStylesCollection = dgTableStyleMaterial.GridColumnStyles
            Select Case _ShowColumn
                Case eGridStyle.FullList_Auto
                    ' The 120 reserved matches the three fixed 40-pixel columns, and the
                    ' percentages sum to 1.0. For example, with a grid width of 800, 800 - 57 -
                    ' 120 = 623, so ItemCode gets 62 and ItemName gets 125 after the conversion to
                    ' Integer.
                    bItemCode.Width = (Me.Width - iRowHeaderWidth - 120) * 0.1
                    bItemName.Width = (Me.Width - iRowHeaderWidth - 120) * 0.2
                    bItemNo.Width = (Me.Width - iRowHeaderWidth - 120) * 0.2
                    bUnitSign.Width = (Me.Width - iRowHeaderWidth - 120) * 0.05
                    With bLeadTime
                        .Width = 40
                        .Alignment = HorizontalAlignment.Right
                    End With
                    bItemFeature.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                    bItemSpecification.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                    bMaterialnote.Width = (Me.Width - iRowHeaderWidth - 120) * 0.15
                    With bitIntangibleItem
                        .Width = 40
                        .Alignment = HorizontalAlignment.Center
                    End With
                    With bitDisconMaterial
                        .Width = 40
                        .Alignment = HorizontalAlignment.Center
                    End With

                Case eGridStyle.NameNo_Auto
                    ' With a grid width of 800, (800 - 57) * 0.5 = 371.5, which the conversion to
                    ' Integer rounds to the even 372 for each column.
                    bItemName.Width = (Me.Width - iRowHeaderWidth - 0) * 0.5
                    bItemNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.5

                Case eGridStyle.ItemList_Auto
                    ' The one column takes all width left after the row header, for example 743
                    ' for a grid width of 800.
                    bItemNameNo.Width = (Me.Width - iRowHeaderWidth - 0) * 1

            End Select
            ' This add order fixes the cell positions that sbrTransferToVariable reads, 0 through
            ' 18.
            cbMaterial.Add(bMaterialID)
            cbMaterial.Add(bItemID)
            cbMaterial.Add(bCategoryID)
            cbMaterial.Add(bUnitID)

            cbMaterial.Add(bItemCode)
            cbMaterial.Add(bItemNameNo)
            cbMaterial.Add(bItemName)
            cbMaterial.Add(bItemNo)
            cbMaterial.Add(bItemBarCode)

            cbMaterial.Add(bUnitSign)
            cbMaterial.Add(bLeadTime)
            cbMaterial.Add(bItemFeature)
            cbMaterial.Add(bItemSpecification)
            cbMaterial.Add(bMaterialnote)

            cbMaterial.Add(bItemNote)

            cbMaterial.Add(bitIntangibleItem)
            cbMaterial.Add(bitDisconMaterial)
            cbMaterial.Add(bitDisconItem)

            cbMaterial.Add(bItemPhoto)

            Me.TableStyles.Add(dgTableStyleMaterial)
        End Set
    End Property
#End Region

End Class
