' Shows warehouse in/out records from the vWarehouse view in a grid and hands the selected record
' to the caller. The Find and SortBy setters only store SQL text, and LoadWarehouse later joins
' that text into one query, fills the table "dtWarehouse" and binds it through a DataView. The
' ViewBy setters filter the rows already loaded and take effect at once, with no new query.
' ShowColumn builds the table style whose column order sbrTransferToVariable relies on when it
' copies the current row into the public fields. Set Find and Sort values before LoadWarehouse,
' and set ShowColumn before TransferToVariable is used.
Imports System.Data.SqlClient

Public Class WarehouseGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        fsFindMaterialID = " MaterialID > 0 "
        ' Defaults give a fresh grid a query for rows with MaterialID > 0, ordered by WarehouseID.
        ' The other Find fragments start as Nothing, and VB's & treats Nothing as "", so they add
        ' nothing until set.
        osSortWarehouse = " WarehouseID "
        ' This clause always leads the RowFilter, because every other ViewBy fragment starts with
        ' " AND ". It must never be empty.
        vsFilterCategoryID = "CategoryID >=0 "
    End Sub

#Region "Systems Variables and Procedures"

    Private MDI As New mdiBusinessSuite2
    Private iRowCount, iRowIndex As Integer
    ''' <summary>
    ''' Reads False only while LoadWarehouse is refilling the grid, so code reading NotLoadDataSet
    ''' can tell a reload from a user action.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String

    'set up a dataview and dataset
    Private dvWarehouse As New DataView
    ''' <summary>
    ''' Holds the single table "dtWarehouse". The DataSet property returns this same instance, which
    ''' is cleared and refilled in place on each load.
    ''' </summary>
    Private dsWarehouse As New DataSet

    ''' <summary>
    ''' Subtracted from Me.Width in ShowColumn to get the width left for the visible columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    'Public variable to set and get value from table Warehouse
    Public piWarehouseID As Integer
    ''' <summary>
    ''' These fields mirror the current row and are written only by sbrTransferToVariable, which
    ''' resets them to defaults on every call.
    ''' </summary>
    Public piMaterialID As Integer
    Public piReceiveID As Integer
    Public piBuyID As Integer
    Public pyWarehouseDate As Date
    Public pdMaterialIn As Decimal
    Public pdMaterialOut As Decimal
    Public psMaterialNameNo As String
    Public psUnitSign As String
    Public psWarehouseReference As String
    Public ptWarehouseNote As String

#End Region

#Region "Procedures accessible from Outside"
    ''' <summary>
    ''' The query uses whatever Find and SortBy values are set at the time of the call, so set them
    ''' first.
    ''' </summary>
    Public Sub LoadWarehouse()
        _NotLoadDataSet = False
        sbrFillWarehouseGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Reads the row under the cursor at call time, so call it after the current row changes.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#End Region

#Region "Properties accessible from Outside"

    ''' <summary>
    ''' Counts the rows returned by the last fill. ViewBy filters do not change it.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ''' <summary>
    ''' This is the row index captured by the last TransferToVariable, not a live value.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsWarehouse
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

    ''' <summary>
    ''' Builds a connection string, runs one SELECT on vWarehouse and rebinds the grid to a fresh
    ''' DataView over the result.
    ''' </summary>
    Private Sub sbrFillWarehouseGrid()
        Dim cmdToExecute As SqlCommand
        Dim myConnection As SqlConnection
        Dim sbcCommand As String
        Dim mySqlAdapter As SqlDataAdapter

        ' Picks credentials: an empty USER_ID means Windows integrated security, LOCAL_ADMIN means
        ' the sa login with SA_PASSWORD, and anything else uses the user's own login and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        ' The connection is never opened here. SqlDataAdapter.Fill opens a closed connection
        ' itself and closes it afterwards.
        myConnection = New SqlConnection(sEagleControlString)

        cmdToExecute = New SqlClient.SqlCommand
        ' fsFindMaterialID has no leading AND, so it must come first. Example: FindByMaterialID =
        ' 5 and FindByORGANIZATION_ID = 2 give "WHERE  MaterialID = 5 AND OrganizationID = 2 ORDER
        ' BY  WarehouseID ".
        sbcCommand = "SELECT * FROM vWarehouse " & _
                        "WHERE " & fsFindMaterialID & fsFindWarehouseID & fsFindORGANIZATION_ID & fsFindWarehousePeriod & " " & _
                        "ORDER BY " & osSortWarehouse

        mySqlAdapter = New SqlClient.SqlDataAdapter(sbcCommand, myConnection)

        'clear the Warehouse data set
        Me.DataSource = Nothing
        ' Fill appends to an existing table, so without Clear each reload would add duplicate
        ' rows. The grid is unbound first so it is never bound to a table that is being emptied.
        dsWarehouse.Clear()

        Try
            ' If the query fails, the message is shown and the grid stays unbound, since
            ' DataSource was set to Nothing above.
            mySqlAdapter.Fill(dsWarehouse, "dtWarehouse")
            iRowCount = dsWarehouse.Tables("dtWarehouse").Rows.Count

            ' A new DataView starts with no RowFilter, so earlier ViewBy filters are dropped until
            ' a ViewBy setter runs again. Because the new filter is empty, sbrViewWarehouse's
            ' early exit will not skip that call.
            dvWarehouse = New DataView(dsWarehouse.Tables("dtWarehouse"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvWarehouse.AllowNew = False
            Me.DataSource = dvWarehouse
        Catch errError As System.Exception
            MsgBox(errError.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Resets every output field first, so an empty grid or a blank row leaves 0, "" and Today in
    ''' them.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = Me.CurrentRowIndex
        piWarehouseID = 0
        piMaterialID = 0
        piReceiveID = 0
        piBuyID = 0
        psMaterialNameNo = ""
        pyWarehouseDate = Today
        psWarehouseReference = ""
        pdMaterialIn = 0
        pdMaterialOut = 0
        psUnitSign = ""
        ptWarehouseNote = ""

        ' Column indexes follow the add order in ShowColumn: 0 WarehouseID through 10
        ' WarehouseNote. A negative index, meaning no current row, or a null WarehouseID leaves
        ' the defaults. Columns 2 and 3 map DBNull to 0, and columns 6 and 10 go through ToString,
        ' so DBNull becomes "". The other columns are cast directly and must hold values.
        If iRowIndex >= 0 AndAlso IsDBNull(CType(Me.Item(iRowIndex, 0), Object)) = False Then
            With _ShowColumn
                piWarehouseID = CType(Me.Item(iRowIndex, 0), Integer)
                piMaterialID = CType(Me.Item(iRowIndex, 1), Integer)
                piReceiveID = CType(IIf(IsDBNull(Me.Item(iRowIndex, 2)), 0, Me.Item(iRowIndex, 2)), Integer)
                piBuyID = CType(IIf(IsDBNull(Me.Item(iRowIndex, 3)), 0, Me.Item(iRowIndex, 3)), Integer)
                psMaterialNameNo = CType(Me.Item(iRowIndex, 4), String)
                pyWarehouseDate = CType(Me.Item(iRowIndex, 5), Date)
                psWarehouseReference = Me.Item(iRowIndex, 6).ToString()
                pdMaterialIn = CType(Me.Item(iRowIndex, 7), Decimal)
                pdMaterialOut = CType(Me.Item(iRowIndex, 8), Decimal)
                psUnitSign = CType(Me.Item(iRowIndex, 9), String)
                ptWarehouseNote = Me.Item(iRowIndex, 10).ToString()
            End With
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the view filter from the four ViewBy fragments. Example: ViewByCategoryID = 3 and
    ''' ViewByMaterialNameNo = "bolt" give "CategoryID = 3 AND MaterialNameNo LIKE '%bolt%' ".
    ''' </summary>
    Private Sub sbrViewWarehouse()
        ' Skips the unbind and rebind when the filter text is unchanged and the grid is already
        ' bound to this view.
        If dvWarehouse.RowFilter = vsFilterCategoryID & vsFilterMaterialID & vsFilterMaterialNameNo & vsFilterWarehouseReference AndAlso Me.DataSource Is dvWarehouse Then Exit Sub
        ' Unbinds before changing RowFilter and rebinds afterwards, so the grid picks up the
        ' filtered rows on rebinding.
        Me.DataSource = Nothing
        dvWarehouse.RowFilter = vsFilterCategoryID & vsFilterMaterialID & vsFilterMaterialNameNo & vsFilterWarehouseReference
        Me.DataSource = dvWarehouse
    End Sub
#End Region

#Region "Enumerations"
    Public Enum eBoolean As Integer
        None = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum eDesign As Integer
        No = 0
        Yes = 1
    End Enum

    ''' <summary>
    ''' SortBy translates each member into an ORDER BY clause. Members without _Desc sort ascending.
    ''' </summary>
    Public Enum eSortOrder As Integer
        MaterialID = 0
        MaterialID_Desc
        MaterialNameNo
        MaterialNameNo_Desc
        WarehouseID
        WarehouseID_Desc
        WarehouseDate
        WarehouseDate_Desc
    End Enum

    Public Enum eGridStyle As Integer
        InOutRecord_Auto = 0
    End Enum


#End Region

#Region "Public find & filter function setup"

    Private _FindOrLastRecord As Boolean = False
    Public WriteOnly Property FindOrLastRecord() As Boolean
        Set(ByVal Value As Boolean)
            _FindOrLastRecord = Value
        End Set
    End Property

    Private fsFindMaterialID As String
    ''' <summary>
    ''' 0 selects positive IDs, -2 only ID 0, and -3 zero or positive IDs. Any other value,
    ''' including other negative values, is matched exactly. Unlike the other Find fragments, this
    ''' one carries no AND because it opens the WHERE clause.
    ''' </summary>
    Public WriteOnly Property FindByMaterialID() As Integer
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

    Private fsFindWarehouseID As String
    ''' <summary>
    ''' 0 removes the condition, -2 keeps only WarehouseID 0, -3 keeps only positive IDs, and other
    ''' values are matched exactly.
    ''' </summary>
    Public WriteOnly Property FindByWarehouseID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindWarehouseID = ""
                Case -2
                    fsFindWarehouseID = " AND WarehouseID =0 "
                Case -3
                    fsFindWarehouseID = " AND WarehouseID >0 "
                Case Else
                    fsFindWarehouseID = " AND WarehouseID = " & Value
            End Select
        End Set
    End Property

    Private fsFindORGANIZATION_ID As String
    ''' <summary>
    ''' Any value of 0 or more is an exact match, -2 removes the condition, and -3 keeps only
    ''' positive IDs.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0  "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    Private fsFindWarehousePeriod As String
    Private _FindByWarehouseDate As Date
    ''' <summary>
    ''' A single-day filter. Nothing (the Date default) clears it. Both range bounds are reset so
    ''' later range setters don't reuse old bounds. All three date setters write the same
    ''' fsFindWarehousePeriod, so the last one set wins.
    ''' </summary>
    Public WriteOnly Property FindByWarehouseDate() As Date
        Set(ByVal Value As Date)
            _FindByWarehouseDate = Value
            If Value <> Nothing Then
                fsFindWarehousePeriod = " AND WarehouseDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindWarehousePeriod = ""
            End If
            _FindFromWarehouseDate = Nothing
            _FindTillWarehouseDate = Nothing
        End Set
    End Property

    Private _FindFromWarehouseDate As Date
    ''' <summary>
    ''' An unset Till equals Date.MinValue and so is less than any From. It then becomes 12/31/2078,
    ''' giving an open-ended range. A Till earlier than From is moved to From, so Till 3/10 with
    ''' From 3/15 becomes the single day 3/15. Setting Nothing drops the whole period but keeps the
    ''' stored Till.
    ''' </summary>
    Public WriteOnly Property FindFromWarehouseDate() As Date
        Set(ByVal Value As Date)
            _FindFromWarehouseDate = Value
            If Value <> Nothing Then
                If _FindTillWarehouseDate < _FindFromWarehouseDate Then
                    If _FindTillWarehouseDate = Nothing Then
                        _FindTillWarehouseDate = #12/31/2078#
                    Else
                        _FindTillWarehouseDate = _FindFromWarehouseDate
                    End If
                End If
                fsFindWarehousePeriod = " AND WarehouseDate BETWEEN '" & _FindFromWarehouseDate.Date.ToString("yyy-MM-dd") & _
                            "' AND '" & _FindTillWarehouseDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindWarehousePeriod = ""
            End If
            _FindByWarehouseDate = Nothing
        End Set
    End Property

    Private _FindTillWarehouseDate As Date
    ''' <summary>
    ''' Mirrors FindFromWarehouseDate. An unset From becomes 1/1/1920, and a From later than Till is
    ''' moved down to Till, giving a one-day range.
    ''' </summary>
    Public WriteOnly Property FindTillWarehouseDate() As Date
        Set(ByVal Value As Date)
            _FindTillWarehouseDate = Value
            If Value <> Nothing Then
                If _FindFromWarehouseDate = Nothing OrElse _FindFromWarehouseDate > _FindTillWarehouseDate Then
                    If _FindFromWarehouseDate = Nothing Then
                        _FindFromWarehouseDate = #1/1/1920#
                    Else
                        _FindFromWarehouseDate = _FindTillWarehouseDate
                    End If
                End If
                fsFindWarehousePeriod = " AND WarehouseDate BETWEEN '" & _FindFromWarehouseDate.Date.ToString("yyy-MM-dd") & _
                            "' AND '" & _FindTillWarehouseDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindWarehousePeriod = ""
            End If
            _FindByWarehouseDate = Nothing
        End Set
    End Property
#End Region


#Region "Public Filter Setup"

    Private vsFilterCategoryID As String
    ''' <summary>
    ''' A value of 0 or below resets to the catch-all clause, so the leading clause is never empty.
    ''' The filter is applied at once to the loaded rows.
    ''' </summary>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = "CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = "CategoryID >=0 "
            End If
            sbrViewWarehouse()
        End Set
    End Property

    Private vsFilterMaterialID As String
    ''' <summary>
    ''' A value of 0 or below removes the material condition, and the filter is reapplied at once.
    ''' </summary>
    Public WriteOnly Property ViewByMaterialID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterMaterialID = " AND MaterialID = " & Value.ToString
            Else
                vsFilterMaterialID = ""
            End If
            sbrViewWarehouse()
        End Set
    End Property

    Private vsFilterMaterialNameNo As String
    ''' <summary>
    ''' Wraps [, ], * and % in brackets so DataView LIKE treats them literally, and doubles single
    ''' quotes. Example: "50%" becomes LIKE '%50[%]%'.
    ''' </summary>
    Public WriteOnly Property ViewByMaterialNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                vsFilterMaterialNameNo = " AND MaterialNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterMaterialNameNo = ""
            End If
            sbrViewWarehouse()
        End Set
    End Property

    Private vsFilterWarehouseReference As String
    ''' <summary>
    ''' Uses the same escaping as ViewByMaterialNameNo. An empty string removes the condition.
    ''' </summary>
    Public WriteOnly Property ViewByWarehouseReference() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                vsFilterWarehouseReference = " AND WarehouseReference LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterWarehouseReference = ""
            End If
            sbrViewWarehouse()
        End Set
    End Property

#End Region

#Region "Public Sort Order setup"
    Private osSortWarehouse As String
    Private _SortBy As eSortOrder
    ''' <summary>
    ''' Changes only the ORDER BY of the next LoadWarehouse, not the rows already shown. A value
    ''' outside the enum keeps the previous clause.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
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
                Case eSortOrder.WarehouseID
                    osSortWarehouse = " WarehouseID "
                Case eSortOrder.WarehouseID_Desc
                    osSortWarehouse = " WarehouseID DESC "
                Case eSortOrder.WarehouseDate
                    osSortWarehouse = " WarehouseDate "
                Case eSortOrder.WarehouseDate_Desc
                    osSortWarehouse = " WarehouseDate DESC "
            End Select


        End Set
    End Property
#End Region

#Region "Public Grid Style setup"
    Private GridStyle As String

    Private csColumn As String
    Private _ShowColumn As eGridStyle
    ''' <summary>
    ''' Replaces the grid's table style. Every column starts at width 0, which hides it, and the
    ''' chosen style widens some of them. Widths use Me.Width at the time of the set, so they do not
    ''' follow later resizes unless the property is set again.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            'table style variables
            Dim tsFolder As DataGridTableStyle
            Dim WarehouseID, EmployeeID, ReceiveID, WarehouseDate, MaterialNameNo, BuyID As DataGridTextBoxColumn
            Dim MaterialIn, CategoryID, MaterialID, MaterialOut, WarehouseReference As DataGridTextBoxColumn
            Dim OrganizationID, UnitSign, WarehouseNote As DataGridTextBoxColumn

            _ShowColumn = Value

            ' clear the table styles collection
            Me.TableStyles.Clear()

            ' instantiate the new table style
            tsFolder = New DataGridTableStyle

            ' set the mapping to the DataTable
            With tsFolder
                ' The MappingName must equal the table name used by Fill, or the grid ignores this
                ' style. With header sorting off, row order comes only from SortBy.
                .MappingName = "dtWarehouse"
                .AlternatingBackColor = Color.WhiteSmoke
                .AllowSorting = False
            End With

            ' create the column styles and add them to the DataGrid
            WarehouseID = New DataGridTextBoxColumn
            With WarehouseID
                .MappingName = "WarehouseID"
                .HeaderText = "WhsID"
                .Width = 0
            End With
            MaterialID = New DataGridTextBoxColumn
            With MaterialID
                .MappingName = "MaterialID"
                .HeaderText = "MatID"
                .Width = 0
            End With
            ReceiveID = New DataGridTextBoxColumn
            With ReceiveID
                .MappingName = "ReceiveID"
                .HeaderText = "RcvID"
                .Width = 0
            End With
            BuyID = New DataGridTextBoxColumn
            With BuyID
                .MappingName = "BuyID"
                .HeaderText = "BuyID"
                .Width = 0
            End With
            EmployeeID = New DataGridTextBoxColumn
            With EmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            CategoryID = New DataGridTextBoxColumn
            With CategoryID
                .MappingName = "CategoryID"
                .HeaderText = "CatID"
                .Width = 0
            End With
            OrganizationID = New DataGridTextBoxColumn
            With OrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With
            WarehouseDate = New DataGridTextBoxColumn
            With WarehouseDate
                .MappingName = "WarehouseDate"
                .HeaderText = "Whs Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            MaterialIn = New DataGridTextBoxColumn
            With MaterialIn
                .MappingName = "MaterialIn"
                .HeaderText = "In"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            MaterialOut = New DataGridTextBoxColumn
            With MaterialOut
                .MappingName = "MaterialOut"
                .HeaderText = "Out"
                .Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
                .Width = 0
            End With
            WarehouseReference = New DataGridTextBoxColumn
            With WarehouseReference
                .MappingName = "WarehouseReference"
                .HeaderText = "Ref No"
                .Width = 0
            End With
            WarehouseNote = New DataGridTextBoxColumn
            With WarehouseNote
                .MappingName = "WarehouseNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            MaterialNameNo = New DataGridTextBoxColumn
            With MaterialNameNo
                .MappingName = "MaterialNameNo"
                .HeaderText = "Material"
                .Width = 0
            End With
            UnitSign = New DataGridTextBoxColumn
            With UnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
            End With

            With tsFolder.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.InOutRecord_Auto
                        ' After the 70-pixel date column, the shares 0.25, 0.2, 0.2 and 0.35 add
                        ' up to 1. Example: Me.Width 527 leaves 400, giving Reference 100, In 80,
                        ' Out 80 and Note 140.
                        WarehouseDate.Width = 70
                        WarehouseReference.Width = (Me.Width - iRowHeaderWidth - 70) * 0.25
                        With MaterialIn
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With MaterialOut
                            .Width = (Me.Width - iRowHeaderWidth - 70) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        WarehouseNote.Width = (Me.Width - iRowHeaderWidth - 70) * 0.35
                End Select
                ' This add order fixes the column indexes 0–10 that sbrTransferToVariable reads,
                ' so changing it changes which value lands in each field.
                .Add(WarehouseID)
                .Add(MaterialID)
                .Add(ReceiveID)
                .Add(BuyID)
                .Add(MaterialNameNo)
                .Add(WarehouseDate)
                .Add(WarehouseReference)
                .Add(MaterialIn)
                .Add(MaterialOut)
                .Add(UnitSign)
                .Add(WarehouseNote)
            End With

            ' add the table style to the DataGrid
            Me.TableStyles.Add(tsFolder)
        End Set
    End Property
#End Region

End Class
