' Shows rows of the SQL Server Item table in a read-only Windows Forms DataGrid and exposes the
' current row as public fields. Callers set the Find and SortBy properties, which only build the
' WHERE and ORDER BY text, and then call LoadItem to run the query into the "dtItem" table and
' bind a DataView over it. The View properties narrow the rows already loaded by rewriting that
' view's RowFilter, with no new query. ShowColumn builds the "dtItem" table style and sizes its
' columns from the grid's width. TransferToVariable copies the current row's cells, by column
' position, into the public fields.
Imports System.Data
Imports System.ComponentModel
imports System.Data.SqlDbType
Imports System.Windows.Forms
Imports NebulaClassLibrary
Imports RalleTro
Imports NebulaClassLibrary.ComputerControl
Imports NebulaClassLibrary.DataControl
imports NebulaClassLibrary.TextControl
Imports BusinessSuite2.mdiBusinessSuite2

Imports System.Data.SqlClient

Public Class ItemGrid : Inherits System.Windows.Forms.DataGrid
#Region " Windows Form Designer generated code "

    Private MDI As New mdiBusinessSuite2
    
	''' <summary>
	''' fsFindCategoryID and fsFindDisconItem stay Nothing here, and VB's &amp; treats Nothing as an
	''' empty string, so the default query has no category or discontinued condition.
	''' </summary>
	Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fsFindItemID = " ItemID > 0 "
        osSortItem = " ItemName, ItemNo "

        ' This is the same text that ViewByCategoryID produces for zero or negative values, so no
        ' category is filtered before that property is set.
        vsFilterCategoryID = "CategoryID >=0 "

    End Sub

#End Region

#Region " Variable Declaration "
    private iRowCount, iRowIndex As Integer
    ''' <summary>
    ''' This flag is False only while LoadItem runs the fill and True at all other times;
    ''' NotLoadDataSet exposes it.
    ''' </summary>
    private _NotLoadDataSet As Boolean = True
    private bDesign As Boolean
    private sEagleControlString As String
    private dvItem As New DataView
    private dsItem As New DataSet
    ''' <summary>
    ''' This width is set aside for the row header when ShowColumn works out column widths.
    ''' </summary>
    private iRowHeaderWidth As Integer = 57

	''' <summary>
	''' TransferToVariable fills these fields; when there is no usable row it resets them to empty
	''' values.
	''' </summary>
	Public piItemID, piCategoryID, piUnitID As Integer
	Public psItemCode, psItemNameNo, psItemName, psItemNo, psItemBarCode, ptItemFeature, ptItemSpecification, ptItemNote As String
	Public pbIntangibleItem,pbDisconItem As Boolean
    public pgItemPhoto As Byte()

    Enum eDesign
        No
        Yes
    End Enum
    Enum eGridStyle
        FullList_Auto
    End Enum
    ''' <summary>
    ''' None adds no condition at all, unlike Yes or No.
    ''' </summary>
    Enum eBoolean
        None
        Yes
        No
    End Enum
    Enum eSortOrder
        ItemID
        ItemID_Desc
        ItemNameNo
        ItemNameNo_Desc
    End Enum
#End Region

#Region " Method Area "
    ''' <summary>
    ''' The flag is lowered for the fill only. If the fill fails, its message box is shown before
    ''' the flag is set back to True.
    ''' </summary>
    Public Sub LoadItem()
        _NotLoadDataSet = False
        Call sbrFillItemGrid()
        _NotLoadDataSet = True
    End Sub
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#End Region

#Region " Property Area "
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

    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsItem
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            return _NotLoadDataSet
        End Get
    End Property


    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then
                bDesign = False
            ELse
                bDesign = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The connection string uses Windows integrated security when USER_ID is empty, the sa account
    ''' with SA_PASSWORD when LOCAL_ADMIN is set, and otherwise USER_ID with PASSWORD.
    ''' </summary>
    Private Sub sbrFillItemGrid()
        Dim cmdItem As SqlClient.SqlCommand
        Dim cnnItem As SqlClient.SqlConnection
        Dim adpItem As System.Data.SqlClient.SqlDataAdapter
        Dim sqlItem, sSelect As String

        If USER_ID = "" Then
            sEagleControlString = "Server=" & SERVER_NAME & ";DataBase =" & DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=sa; Password=" & SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=" & USER_ID & "; Password=" & PASSWORD & "; "
        End If

        cmdItem = New SqlClient.SqlCommand

        Try
            cnnItem = New SqlClient.SqlConnection(sEagleControlString)
            ' fsFindItemID opens the condition and the other two begin with AND. With the defaults
            ' the query is "SELECT * FROM Item WHERE  ItemID > 0  ORDER BY  ItemName, ItemNo ".
            sSelect = "SELECT * FROM Item WHERE " & fsFindItemID & fsFindCategoryID & fsFindDisconItem

            sqlItem = sSelect & " ORDER BY " & osSortItem
            ' No explicit Open is needed, because SqlDataAdapter.Fill opens a closed connection
            ' and closes it again afterwards.
            adpItem = New SqlClient.SqlDataAdapter(sqlItem, cnnItem)

            ' The grid is detached before the old rows are cleared and is attached again only to
            ' the new view. RowCount is zeroed first, so it reads 0 if Fill throws.
            Me.DataSource = Nothing
            dsItem.Clear()
            iRowCount = 0
            adpItem.Fill(dsItem, "dtItem")
            iRowCount = dsItem.Tables("dtItem").Rows.Count
            ' Each fill makes a new view with no RowFilter, so filters set through the View
            ' properties are not applied to the fresh rows until sbrViewItem runs again.
            dvItem = New DataView(dsItem.Tables("dtItem"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvItem.AllowNew = False
            Me.DataSource = dvItem
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Column positions 0 to 12 follow the order in which ShowColumn adds its column styles, so the
    ''' two lists must change together. CurrentRowIndex is -1 when there is no current row.
    ''' </summary>
    Private Sub sbrTransferToVariable()
		iRowIndex = Me.CurrentRowIndex
		If iRowIndex >= 0 Then
            ' A row whose first cell, ItemID, is null is treated as no item.
            If Not IsDBNull(Me(iRowIndex, 0)) Then
                With Me

                    ' The ID and Boolean cells are converted implicitly, so they need non-null
                    ' values. The text cells go through ToString, which turns DBNull into an empty
                    ' string.
                    piItemID = .Item(iRowIndex, 0)
                    piCategoryID = .Item(iRowIndex, 1)
                    piUnitID = .Item(iRowIndex, 2)
                    psItemCode = .Item(iRowIndex, 3).ToString
                    psItemName = .Item(iRowIndex, 4).ToString
                    psItemNo = .Item(iRowIndex, 5).ToString
                    psItemBarCode = .Item(iRowIndex, 6).ToString
                    ptItemFeature = .Item(iRowIndex, 7).ToString
                    ptItemSpecification = .Item(iRowIndex, 8).ToString
                    ptItemNote = .Item(iRowIndex, 9).ToString
                    pbIntangibleItem = .Item(iRowIndex, 10)
                    pbDisconItem = .Item(iRowIndex, 11)
                    ' TryCast gives Nothing when the photo cell is DBNull or not a byte array.
                    pgItemPhoto = TryCast(.Item(iRowIndex, 12), Byte())
                    ' For example, name "Bolt" and number "M6" give "Bolt M6".
                    psItemNameNo = psItemName & " " & psItemNo
                End With

            Else
                piItemID = 0
                piCategoryID = 0
                ' UnitID resets to -1, while the other IDs reset to 0.
                piUnitID = -1
                psItemCode = ""
				psItemName = ""
                psItemNo = ""
                psItemBarCode = ""
                ptItemFeature = ""
                ptItemSpecification = ""
                ptItemNote = ""
                pbIntangibleItem = False
                pbDisconItem = False
                pgItemPhoto = Nothing
                psItemNameNo = ""
            End If

        Else
            piItemID = 0
            piCategoryID = 0
            piUnitID = -1
            psItemCode = ""
            psItemName = ""
            psItemNo = ""
            psItemBarCode = ""
            ptItemFeature = ""
            ptItemSpecification = ""
            ptItemNote = ""
            pbIntangibleItem = False
            pbDisconItem = False
            pgItemPhoto = Nothing
            psItemNameNo = ""
		End If
	End Sub

    ''' <summary>
    ''' Nothing is done when the combined filter is unchanged and the grid is already bound to this
    ''' view. Otherwise the grid is unbound while the filter changes. For example, category 5 with
    ''' empty name filters gives "CategoryID = 5".
    ''' </summary>
    Private Sub sbrViewItem()
        If dvItem.RowFilter = vsFilterCategoryID & vsFilterItemName & vsFilterItemNameNo AndAlso Me.DataSource Is dvItem Then Exit Sub
        Me.DataSource = Nothing
        dvItem.RowFilter = vsFilterCategoryID & vsFilterItemName & vsFilterItemNameNo
        Me.DataSource = dvItem
    End Sub
    ''' <summary>
    ''' This takes effect at the next LoadItem. 0 selects every ID above zero, -2 selects only ID 0,
    ''' and -3 selects zero and above. Any other value, -1 included, becomes an exact match.
    ''' </summary>
    Public WriteOnly Property FindByItemID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindItemID = " ItemID > 0 "
                Case -2
                    fsFindItemID = " ItemID = 0 "
                Case -3
                    fsFindItemID = " ItemID >= 0 "
                Case Else
                    fsFindItemID = " ItemID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 adds no condition, -2 selects only category 0, and -3 selects categories above zero. Any
    ''' other value is an exact match, applied at the next LoadItem.
    ''' </summary>
    Public WriteOnly Property FindByCategoryID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindCategoryID = ""
                Case -2
                    fsFindCategoryID = " AND CategoryID =0 "
                Case -3
                    fsFindCategoryID = " AND CategoryID >0 "
                Case Else
                    fsFindCategoryID = " AND CategoryID = " & CStr(Value)
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByDisconItem() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindDisconItem = " AND DisconItem = 0 "
                Case eBoolean.Yes
                    fsFindDisconItem = " AND DisconItem = 1 "
                Case Else
                    fsFindDisconItem = ""
            End Select
        End Set
    End Property


    Dim vsFilterCategoryID As String
    ''' <summary>
    ''' Any value of zero or less shows every category of zero and above. The view is filtered again
    ''' at once.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If
            sbrViewItem()
        End Set
    End Property

    Dim vsFilterItemName As String
    Public WriteOnly Property ViewByItemName() As String
        Set(ByVal Value As String)
            If Value <> "" then
                ' Single quotes are doubled for the DataView expression, so O'Brien becomes
                ' 'O''Brien'. This is an exact, whole-name match.
                vsFilterItemName = " AND ItemName ='" & Value.Replace("'", "''") & "' "
            Else
                vsFilterItemName = ""
            End If
            sbrViewItem()
        End Set
    End Property

    Dim vsFilterItemNameNo As String
    Public WriteOnly Property ViewByItemNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" then
                ' After the quotes are doubled, each [, ], * and % is wrapped in brackets so it
                ' matches literally. For example, 50% becomes '%50[%]%'. The text may occur
                ' anywhere in ItemName or ItemNo.
                vsFilterItemNameNo = " AND (ItemName LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' OR ItemNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%') "
            Else
                vsFilterItemNameNo = ""
            End If
            sbrViewItem()
        End Set
    End Property


    Dim osSortItem As String
	Dim _SortBy As eSortOrder
	''' <summary>
	''' The new order is used only at the next LoadItem; the rows already shown are not re-sorted.
	''' </summary>
	Public Property SortBy() As eSortOrder
		Get
			Return _SortBy
		End Get
		Set(ByVal value As eSortOrder)
			_SortBy = Value
			Select Case Value
            Case eSortOrder.ItemID
                osSortItem = " ItemID "
            Case eSortOrder.ItemID_Desc
                osSortItem = " ItemID DESC "
            Case eSortOrder.ItemNameNo
                osSortItem = " ItemName, ItemNo "
            Case eSortOrder.ItemNameNo_Desc
                ' Only ItemName is descending here; ItemNo stays ascending within each name.
                osSortItem = " ItemName DESC, ItemNo "

			End Select
		End Set
	End Property

    Dim fsFindItemID As String
    Dim fsFindCategoryID As String
    Dim fsFindDisconItem As String
    Dim GridStyle As String
    Dim csColumn As String

    Dim _ShowColumn As eGridStyle
    ''' <summary>
    ''' Every column starts at width 0, which hides it. The chosen style then gives widths to the
    ''' visible ones.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            Me.TableStyles.Clear()

            Dim tsItem As New DataGridTableStyle()
            Dim BoolCol, BoolCol2 As DataGridBoolColumn
            Dim IDCol1, TextCol1, IDCol2, IDCol3, IDCol4, IDCol5, TextCol2, TextCol3, TextCol4, TextCol5, TextCol6 As DataGridTextBoxColumn
            With tsItem
                ' This must match the table name that sbrFillItemGrid fills, or the grid ignores
                ' this style.
                .MappingName = "dtItem"
                .AlternatingBackColor = System.Drawing.color.WhiteSmoke
            End With

            IDCol1 = New DataGridTextBoxColumn
            With IDCol1
                .MappingName = "ItemID" : .HeaderText = "ItmID" : .Width = 0
            End With

            IDCol2 = New DataGridTextBoxColumn
            With IDCol2
                .MappingName = "CategoryID" : .HeaderText = "CatID" : .Width = 0
            End With

            IDCol5 = New DataGridTextBoxColumn
            With IDCol5
                .MappingName = "UnitID" : .HeaderText = "UntID" : .Width = 0
            End With

            TextCol1 = New DataGridTextBoxColumn
            With TextCol1
                .MappingName = "ItemCode" : .HeaderText = "Item Code" : .Width = 0
            End With

            TextCol2 = New DataGridTextBoxColumn
            With TextCol2
                .MappingName = "ItemName" : .HeaderText = "Item Name" : .Width = 0
            End With

            IDCol3 = New DataGridTextBoxColumn
            With IDCol3
                .MappingName = "ItemNo" : .HeaderText = "Item No" : .Width = 0
            End With

            IDCol4 = New DataGridTextBoxColumn
            With IDCol4
                .MappingName = "ItemBarCode" : .HeaderText = "Bar Code" : .Width = 0
            End With

            TextCol3 = New DataGridTextBoxColumn
            With TextCol3
                .MappingName = "ItemFeature" : .HeaderText = "Feature" : .Width = 0
            End With

            TextCol4 = New DataGridTextBoxColumn
            With TextCol4
                .MappingName = "ItemSpecification" : .HeaderText = "Specification" : .Width = 0
            End With

            TextCol5 = New DataGridTextBoxColumn
            With TextCol5
                .MappingName = "ItemNote" : .HeaderText = "Note" : .Width = 0
            End With

            BoolCol = New DataGridBoolColumn()
            With BoolCol
                .MappingName = "IntangibleItem" : .HeaderText = "Intang" : .Width = 0
            End With

            BoolCol2 = New DataGridBoolColumn()
            With BoolCol2
                .MappingName = "DisconItem" : .HeaderText = "Discon" : .Width = 0
            End With

            TextCol6 = New DataGridTextBoxColumn
            With TextCol6
                .MappingName = "ItemPhoto" : .HeaderText = "Item Photo" : .Width = 0
            End With

            With tsItem.GridColumnStyles
                Select Case _ShowColumn

                    Case eGridStyle.FullList_Auto
                        ' The six fractions add up to 1.0 of the width left after the row header
                        ' and the two 40-pixel Boolean columns. For example, a width of 737 leaves
                        ' 600, giving 60, 120, 120, 90, 90 and 120. The widths are fixed when this
                        ' property is set and do not follow later resizing.
                        TextCol1.Width = ((Me.Width - iRowHeaderWidth - 80) * 0.1)
                        TextCol2.Width = ((Me.Width - iRowHeaderWidth - 80) * 0.2)
                        IDCol3.Width = ((Me.Width - iRowHeaderWidth - 80) * 0.2)
                        TextCol3.Width = ((Me.Width - iRowHeaderWidth - 80) * 0.15)
                        TextCol4.Width = ((Me.Width - iRowHeaderWidth - 80) * 0.15)
                        TextCol5.Width = ((Me.Width - iRowHeaderWidth - 80) * 0.2)
                        With BoolCol
                            .Width = 40 : .Alignment = HorizontalAlignment.Center
                        End With
                        With BoolCol2
                            .Width = 40 : .Alignment = HorizontalAlignment.Center
                        End With

                End Select

                ' This order sets the column indexes that sbrTransferToVariable reads. The hidden
                ' ID columns come first, so ItemID is index 0.
                .Add(IDCol1)
                .Add(IDCol2)
                .Add(IDCol5)
                .Add(TextCol1)
                .Add(TextCol2)
                .Add(IDCol3)
                .Add(IDCol4)
                .Add(TextCol3)
                .Add(TextCol4)
                .Add(TextCol5)
                .Add(BoolCol)
                .Add(BoolCol2)
                .Add(TextCol6)
            End With

            Me.TableStyles.Add(tsItem)

        End Set
    End Property
#End Region

End Class
