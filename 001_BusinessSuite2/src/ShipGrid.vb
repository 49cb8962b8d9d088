Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class ShipGrid
    Inherits DataGrid

    Dim MDI As New mdiBusinessSuite2()
    Private iRowCount As Integer                    'number of rows in the ship table
    Private iRowIndex As Integer                    'row index of the current row

    ''' <summary>
    ''' True except while LoadShip is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean                      'True: Form is in Design mode
    Private sEagleControlString As String
    Dim dvShip As New DataView()
    Dim dsShip As New DataSet()

    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Set only by TransferToVariable, from the current row, or reset to -1, "" and 0 when there is
    ''' none.
    ''' </summary>
    Public piShipID As Integer
    Public psShipMethod As String
    Public ptShipNote As String
    Public pmShipFee As Decimal
    Public pcShipCharge As Decimal

    Dim fsFindShipID As String
    Dim osSortShip As String
    Dim _SortBy As eSortOrder
    Dim GridStyle As String
    Dim csColumn As String
    Dim _ShowColumn As eGridStyle

    Public Enum eDesign
        No
        Yes
    End Enum
    Public Enum eGridStyle
        FullList_Auto
    End Enum
    Public Enum eSortOrder
        ShipID
        ShipID_DESC
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Match FindByShipID = 0 and SortBy = ShipID, so LoadShip needs neither set first.
        fsFindShipID = " ShipID > 0 "
        osSortShip = " ShipID "
    End Sub

    ''' <summary>
    ''' Filter and sort are read only when the query is built, so set them before calling.
    ''' </summary>
    Public Sub LoadShip()
        _NotLoadDataSet = False
        Call sbrFillShipGrid()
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
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsShip
        End Get
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            'Save the value of the Designing property
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

    Private Sub sbrFillShipGrid()

        ' An empty USER_ID selects Windows integrated authentication; the SQL logins apply only
        ' when a user ID is set.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + ";DataBase =" + mdiBusinessSuite2.DATABASE + ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then   'Login with SQL Server User (is also the SQL Server Administrator)
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + "; DataBase =" + mdiBusinessSuite2.DATABASE + "; User ID=sa; Password=" + mdiBusinessSuite2.SA_PASSWORD + "; "
        Else                                        'Login with normal SQL Server User (User has SQL Server catalog at least db_DataReader
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + "; DataBase =" + mdiBusinessSuite2.DATABASE + "; User ID=" + mdiBusinessSuite2.USER_ID + "; Password=" + mdiBusinessSuite2.PASSWORD + "; "
        End If

        Dim myConnection As SqlConnection = New SqlConnection(sEagleControlString)

        Try
            ' Fragments bring their own spaces, e.g. "SELECT * FROM Ship WHERE  ShipID > 0  ORDER
            ' BY  ShipID ".
            Dim sSQLStatement As String = "SELECT * FROM Ship WHERE " & fsFindShipID & " ORDER BY " & osSortShip
            Dim dscmdShip As SqlDataAdapter = New SqlDataAdapter(sSQLStatement, myConnection)
            ' Fill adds to an existing table, so the previous rows are cleared first.
            Me.DataSource = Nothing
            dsShip.Clear()
            dscmdShip.Fill(dsShip, "dtShip")
            ' Reached only on a successful fill; errors end in the message box and callers get no
            ' exception.
            iRowCount = dsShip.Tables("dtShip").Rows.Count
            ' dtShip must equal the MappingName set in ShowColumn for that column layout to apply.
            dvShip = New DataView(dsShip.Tables("dtShip"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvShip.AllowNew = False
            Me.DataSource = dvShip

        Catch exp As Exception
            iRowCount = 0
            MsgBox(exp.Message)
        Finally
            myConnection.Close()
        End Try

    End Sub

    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when there is no current row.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            ' Only the ID is checked for DBNull; Method and Note read DBNull as "", CType throws if
            ' Fee or Charge holds DBNull.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then     'If not empty grid
                ' Indexes 0 to 4 follow the order ShowColumn adds columns: ID, Method, Fee,
                ' Charge, Note.
                Select Case _ShowColumn
                    Case Else
                        piShipID = CType(Me.Item(iRowIndex, 0), Integer)
                        psShipMethod = Convert.ToString(Me.Item(iRowIndex, 1))
                        pmShipFee = CType(Me.Item(iRowIndex, 2), Decimal)
                        pcShipCharge = CType(Me.Item(iRowIndex, 3), Decimal)
                        ptShipNote = Convert.ToString(Me.Item(iRowIndex, 4))

                End Select
            Else
                ' -1 means no selection; 0 would read as all shipments to FindByShipID.
                piShipID = -1
                psShipMethod = ""
                pmShipFee = 0
                pcShipCharge = 0
                ptShipNote = ""
            End If
        Else
            piShipID = -1
            psShipMethod = ""
            pmShipFee = 0
            pcShipCharge = 0
            ptShipNote = ""
        End If
    End Sub
    ''' <summary>
    ''' Applied at the next LoadShip only. Any other value is an exact match, e.g. 12 gives " ShipID
    ''' = 12 ".
    ''' </summary>
    Public WriteOnly Property FindByShipID() As Integer
        Set(ByVal Value As Integer)
            'Save the value and filter the data
            Select Case Value
                Case 0      'All Ship
                    fsFindShipID = " ShipID > 0 "
                Case -2      'No Item was selected
                    fsFindShipID = " ShipID = 0 "
                Case -3      'All ZERO-Ship
                    fsFindShipID = " ShipID >= 0 "
                Case Else
                    fsFindShipID = " ShipID = " & CStr(Value)
            End Select
        End Set
    End Property

    Public Property SortBy() As eSortOrder
        Get             'Retrieve the value of the SortBy property
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            'Save the value of the SortBy property
            _SortBy = Value
            Select Case Value
                Case eSortOrder.ShipID
                    osSortShip = " ShipID "
                Case eSortOrder.ShipID_DESC
                    osSortShip = " ShipID DESC "
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Widths come from Width at the moment this is set, so set it once the grid has its final
    ''' size.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            Dim tbcShipFee As DataGridTextBoxColumn
            Dim tbcShipID As DataGridTextBoxColumn

            Dim tbcShipMethod As DataGridTextBoxColumn
            Dim tbcShipCharge As DataGridTextBoxColumn
            Dim tbcShipNote As DataGridTextBoxColumn
            Dim tbcShipIcon As DataGridTextBoxColumn

            ' Cleared first since TableStyles rejects a second style with the same MappingName on
            ' a repeated set.
            TableStyles.Clear()
            Dim tsShip As New DataGridTableStyle
            With tsShip
                .MappingName = "dtShip"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            'describes the Ship columns
            tbcShipID = New DataGridTextBoxColumn
            With tbcShipID
                .MappingName = "ShipID"         'Name of the field in the Ship Table
                .HeaderText = "ShpID"           'Name of the Grid Column
                .Width = 0
            End With

            tbcShipMethod = New DataGridTextBoxColumn
            With tbcShipMethod
                .MappingName = "ShipMethod"     'Name of the field in the Ship Table
                .HeaderText = "Ship Method"     'Name of the Grid Column
                .Width = 0
            End With

            tbcShipFee = New DataGridTextBoxColumn
            With tbcShipFee
                .MappingName = "ShipFee"        'Name of the field in the Ship Table
                .HeaderText = "Fee"             'Name of the Grid Column
                .Format = MDI.FORMAT_CURRENCY   'Dollar Format
                .Width = 0
            End With

            tbcShipCharge = New DataGridTextBoxColumn
            With tbcShipCharge
                .MappingName = "ShipCharge"           'Name of the field in the Ship Table
                .HeaderText = "Chrg"                  'Name of the Grid Column
                .Format = MDI.FORMAT_PERCENT          'Percent Format
                .Width = 0
            End With

            tbcShipNote = New DataGridTextBoxColumn
            With tbcShipNote
                .MappingName = "ShipNote"         'Name of the field in the table
                .HeaderText = "Note"              'Name of the Grid Column
                .Width = 0
            End With

            tbcShipIcon = New DataGridTextBoxColumn
            With tbcShipIcon
                .MappingName = "ShipIcon"       'Name of the field in the Ship Table
                .HeaderText = "Icon"            'Name of the Grid Column
                .Width = 0
            End With

            With tsShip.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.FullList_Auto
                        ' Only Chrg has a fixed 50; at Width 512, (512 - 57 - 50) * 0.5 = 202.5,
                        ' which CInt rounds to even, 202, for Method and again for Note.
                        tbcShipMethod.Width = CInt((Width - iRowHeaderWidth - 50) * 0.5)
                        With tbcShipFee
                        End With
                        With tbcShipCharge
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcShipNote.Width = CInt((Width - iRowHeaderWidth - 50) * 0.5)
                        ' Columns are added only inside this case, so a style value without a case
                        ' would leave the grid with no columns. Width-0 columns take no space but
                        ' keep their positions.
                        .Add(tbcShipID)
                        .Add(tbcShipMethod)
                        .Add(tbcShipFee)
                        .Add(tbcShipCharge)
                        .Add(tbcShipNote)
                        .Add(tbcShipIcon)

                End Select
            End With
            TableStyles.Add(tsShip)

        End Set
    End Property
End Class
