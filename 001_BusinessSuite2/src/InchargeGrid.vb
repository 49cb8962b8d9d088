' Loads rows of the vIncharge_Person view into this grid and exposes the current row through
' public fields. Callers first set the FindBy and SortBy properties, which only store SQL
' fragments in private strings. LoadIncharge then joins those fragments into one SELECT, fills the
' table dtIncharge_Person and binds a DataView of it to the grid. ShowColumn builds a table style
' mapped to that same table name, and the order in which it adds columns fixes the positions that
' TransferToVariable reads. Filters and sort changes take effect only at the next LoadIncharge.
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Grid of the persons in charge at a company, with their department and job title. FindBy and
''' SortBy properties shape the SQL query run by LoadIncharge, and TransferToVariable copies the
''' current row into the public fields.
''' </summary>
Public Class InchargeGrid

#Region "DeclareVariable"

    ''' <summary>
    ''' Number of rows from the last fill. It is set to 0 just before Fill, so it reads 0 when Fill
    ''' throws.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Grid row read by the last TransferToVariable, or -1 when the grid had no current row.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' True except while LoadIncharge is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    ''' <summary>
    ''' Rebuilt from the mdiBusinessSuite2 settings on every load, so changes to those settings
    ''' apply to the next load.
    ''' </summary>
    Private sEagleControlString As String

    ''' <summary>
    ''' Replaced on each load, while dsIncharge is kept and cleared so its one table name stays
    ''' stable.
    ''' </summary>
    Private dvIncharge As New DataView
    Private dsIncharge As New DataSet

    ''' <summary>
    ''' Pixels taken off Me.Width for the row header before ShowColumn shares out the remaining
    ''' width.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    '===================
    'TRANSFERTOVARIABLE
    '===================
    Public piInchargeID As Integer
    ''' <summary>
    ''' These fields are filled from grid columns 0, 1 and 3 to 9. Column 2 (CompanyID) and column
    ''' 10 (DisconPerson) have no field.
    ''' </summary>
    Public piPersonID As Integer
    Public piDepartmentID As Integer
    Public piTitleID As Integer
    Public psFullName As String
    Public psIdentityNo As String
    Public psDepartmentName As String
    Public psTitleName As String
    Public ptInchargeNote As String

    '==========
    'FIND BY - see FindBy
    '==========
    Private fsFindInchargeID As String
    ''' <summary>
    ''' Each of these fragments is either empty or starts with " AND ", so it can follow the fixed
    ''' InchargeID condition. A fragment that was never set is Nothing, which VB's &amp; treats as
    ''' "", so it drops out.
    ''' </summary>
    Private fsFindCompanyID As String
    Private fsFindSupplierID As String
    Private fsFindMasterORGANIZATION_ID As String
    Private fsFindDisconPerson As String

    '==========
    'SORT BY
    '==========
    Private osSortIncharge As String
    ''' <summary>
    ''' Defaults to InchargeID, the first enum value, which matches the ORDER BY that the
    ''' constructor sets.
    ''' </summary>
    Private _SortBy As eSortOrder
    Public Enum eSortOrder
        InchargeID
        InchargeID_DESC
        FullName
        FullName_DESC
    End Enum

    '============
    'EAGLE Grid
    '============
    ''' <summary>
    ''' No table style exists until ShowColumn is set.
    ''' </summary>
    Private _ShowColumn As eGridStyle
    Public Enum eGridStyle
        Incharge_Auto
    End Enum

#End Region

#Region "InitializeComponent"

    ''' <summary>
    ''' The fixed condition " InchargeID &gt; 0 " keeps the WHERE clause valid when no other filter
    ''' is set, since every other fragment may be empty.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'SUPPORT CLASS FIND BY
        fsFindInchargeID = " InchargeID > 0 "

        'SUPPORT CLASS SORT BY
        osSortIncharge = " InchargeID "
    End Sub

#End Region

#Region "SupportProcedure"

    ''' <summary>
    ''' While the fill runs, code that reads NotLoadDataSet sees False. It sees True again once the
    ''' fill returns.
    ''' </summary>
    Public Sub LoadIncharge()
        _NotLoadDataSet = False
        Call sbrFillInchargeGrid()
        _NotLoadDataSet = True
    End Sub

    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Counts rows in the last query result, not the rows currently visible in the grid.
    ''' </summary>
    ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' False only during LoadIncharge, including while the grid is being unbound and rebound.
    ''' </summary>
    ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

#End Region

#Region "FillDataSet"

    ''' <summary>
    ''' Chooses credentials in one of three ways. An empty USER_ID uses Windows integrated security,
    ''' LOCAL_ADMIN uses the sa login with SA_PASSWORD, and anything else uses USER_ID and PASSWORD.
    ''' </summary>
    Private Sub sbrFillInchargeGrid()

        Dim sConnection As SqlConnection
        Dim sAdapter As SqlDataAdapter
        Dim sSelectRelatedComponent As String
        Dim oError As Exception

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";" & _
                                "DataBase =" & BusinessSuite2.mdiBusinessSuite2.DATABASE & ";" & _
                                "Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If BusinessSuite2.mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & BusinessSuite2.mdiBusinessSuite2.SERVER_NAME & "; " & _
                                    "DataBase =" & BusinessSuite2.mdiBusinessSuite2.DATABASE & "; " & _
                                    "User ID=sa; Password=" & BusinessSuite2.mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & BusinessSuite2.mdiBusinessSuite2.SERVER_NAME & "; " & _
                                    "DataBase =" & BusinessSuite2.mdiBusinessSuite2.DATABASE & "; " & _
                                    "User ID=" & BusinessSuite2.mdiBusinessSuite2.USER_ID & "; " & _
                                    "Password=" & BusinessSuite2.mdiBusinessSuite2.PASSWORD & "; "
            End If
        End If

        ' The connection is not opened here. SqlDataAdapter.Fill opens a closed connection and
        ' closes it again, so the Close in Finally only matters for that closed state.
        sConnection = New SqlConnection(sEagleControlString)

        Try
            ' Example: with FindByCompanyID = 5 and FindByDisconPerson = No, the WHERE clause
            ' reads " InchargeID > 0  AND CompanyID = 5 AND DisconPerson = 0 ". DISTINCT collapses
            ' view rows that repeat all eleven columns.
            sSelectRelatedComponent = "SELECT DISTINCT InchargeID, PersonID, CompanyID, DepartmentID, TitleID, FullName, IdentityNo, " & _
                                    "DepartmentName, TitleName, InchargeNote, DisconPerson " & _
                                "FROM vIncharge_Person " & _
                                "WHERE " & fsFindInchargeID & fsFindCompanyID & fsFindSupplierID & fsFindMasterORGANIZATION_ID & fsFindDisconPerson & _
                                " ORDER BY " & osSortIncharge

            sAdapter = New SqlDataAdapter(sSelectRelatedComponent, sConnection)
            ' Fill appends rows to an existing table, so the table is cleared first.
            Me.DataSource = Nothing
            dsIncharge.Clear()
            iRowCount = 0
            sAdapter.Fill(dsIncharge, "dtIncharge_Person")
            ' Read from the filled table rather than returned by Fill, so it counts exactly the
            ' rows the grid will show.
            iRowCount = dsIncharge.Tables("dtIncharge_Person").Rows.Count
            ' The view is rebuilt over the refilled table so that its AllowNew setting applies to
            ' the new data.
            dvIncharge = New DataView(dsIncharge.Tables("dtIncharge_Person"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvIncharge.AllowNew = False
            ' Binding last keeps the grid unbound while the table is cleared and filled.
            Me.DataSource = dvIncharge

        Catch oError
            ' Errors are shown and not rethrown. If Fill failed, the grid stays unbound with
            ' RowCount 0 and the caller is not told.
            MsgBox(oError.Message)

        Finally
            sConnection.Close()
        End Try

    End Sub

#End Region

#Region "Transfer To Variable"

    Private Sub sbrTransferToVariable()
        ' Taken at call time, so the fields match whichever row has focus now, not the row at the
        ' last load.
        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no current row; a DBNull in the first column
        ' counts the same. All public fields are then reset to 0, "" or False.
        If iRowIndex >= 0 AndAlso Not IsDBNull(Me.Item(iRowIndex, 0)) Then
            ' Column indexes follow the order in which ShowColumn adds the column styles.
            piInchargeID = Me.Item(iRowIndex, 0)
            ' Values are read by grid column position, so the fields stay correct only while
            ' ShowColumn adds columns in this same order.
            piPersonID = Me.Item(iRowIndex, 1)
            piDepartmentID = Me.Item(iRowIndex, 3)
            piTitleID = Me.Item(iRowIndex, 4)
            psFullName = Me.Item(iRowIndex, 5)
            psIdentityNo = Me.Item(iRowIndex, 6)
            psDepartmentName = Me.Item(iRowIndex, 7)
            psTitleName = Me.Item(iRowIndex, 8)
            ptInchargeNote = Me.Item(iRowIndex, 9)
        Else
            ' Callers can test piInchargeID = 0 for "no row selected", because the query only
            ' returns InchargeID > 0.
            piInchargeID = 0
            piPersonID = 0
            piDepartmentID = 0
            piTitleID = 0
            psFullName = ""
            psIdentityNo = ""
            psDepartmentName = ""
            psTitleName = ""
            ptInchargeNote = ""
        End If

    End Sub

#End Region

#Region "Functional"

    WriteOnly Property FindByCompanyID() As Integer
        Set(ByVal Value As Integer)
            ' 0 leaves the condition out; any other value is matched exactly. Like every FindBy
            ' property it takes effect at the next load.
            If Value = 0 Then
                fsFindCompanyID = ""
            Else
                fsFindCompanyID = " AND CompanyID = " & Value
            End If
        End Set
    End Property

    WriteOnly Property FindBySupplierID() As Integer
        Set(ByVal Value As Integer)
            ' 0 leaves the condition out; any other value is matched exactly. Like every FindBy
            ' property it takes effect at the next load.
            If Value = 0 Then
                fsFindSupplierID = ""
            Else
                fsFindSupplierID = " AND SupplierID = " & Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' -2 removes the filter. Any other value keeps rows where one of the organisation IDs of the
    ''' roles equals it, plus rows linked to no organisation in any role.
    ''' </summary>
    WriteOnly Property FindByMasterORGANIZATION_IDs() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case -2
                    fsFindMasterORGANIZATION_ID = ""
                Case Else
                    ' Example: a value of 7 keeps rows where any of the four org IDs is 7, or
                    ' where all four are NULL. Values 0 and -1 get no special handling and are
                    ' compared like any other ID.
                    fsFindMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR OrganizationOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) "
            End Select
        End Set
    End Property

    WriteOnly Property FindByDisconPerson() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None leaves DisconPerson unfiltered, so both states are listed.
            Select Case Value
                Case eBoolean.No
                    fsFindDisconPerson = " AND DisconPerson = 0 "
                Case eBoolean.Yes
                    fsFindDisconPerson = " AND DisconPerson = 1 "
                Case Else
                    fsFindDisconPerson = ""
            End Select
        End Set
    End Property

    'Sort order sbrFillInchargeGrid
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            ' Only stored for the ORDER BY of the next LoadIncharge.
            _SortBy = Value

            ' This Select has no Case Else. A value outside the enum is still stored in _SortBy
            ' but leaves the previous ORDER BY in place.
            Select Case Value
                Case eSortOrder.InchargeID
                    osSortIncharge = " InchargeID "
                Case eSortOrder.InchargeID_DESC
                    osSortIncharge = " InchargeID DESC "
                Case eSortOrder.FullName
                    osSortIncharge = " FullName "
                Case eSortOrder.FullName_DESC
                    osSortIncharge = " FullName DESC "
            End Select

        End Set
    End Property

    Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get

        Set(ByVal Value As eGridStyle)
            ' The style is rebuilt on every set. Widths use Me.Width at this moment.
            _ShowColumn = Value
            ' Clearing first means a repeated set replaces the table style instead of adding a
            ' second one for the same table.
            Me.TableStyles.Clear()

            Dim tsIncharge As New DataGridTableStyle
            Dim tbcInchargeID As DataGridTextBoxColumn
            Dim tbcPersonID As DataGridTextBoxColumn
            Dim tbcCompanyID As DataGridTextBoxColumn
            Dim tbcDepartmentID As DataGridTextBoxColumn
            Dim tbcTitleID As DataGridTextBoxColumn
            Dim tbcFullName As DataGridTextBoxColumn
            Dim tbcIdentityNo As DataGridTextBoxColumn
            Dim tbcDepartmentName As DataGridTextBoxColumn
            Dim tbcTitleName As DataGridTextBoxColumn
            Dim tbcInchargeNote As DataGridTextBoxColumn
            Dim tbcDisconPerson As DataGridBoolColumn

            ' Must match the table name that sbrFillInchargeGrid gives Fill, or the grid will not
            ' apply this style.
            tsIncharge.MappingName = "dtIncharge_Person"
            tsIncharge.AlternatingBackColor = Color.WhiteSmoke

            tbcInchargeID = New DataGridTextBoxColumn
            With tbcInchargeID
                .MappingName = "InchargeID"
                .HeaderText = "IncID"
                ' Width 0 hides a column unless the Select below widens it. Hidden columns still
                ' hold the positions that sbrTransferToVariable reads.
                .Width = 0
            End With
            tbcPersonID = New DataGridTextBoxColumn
            With tbcPersonID
                .MappingName = "PersonID"
                .HeaderText = "PerID"
                .Width = 0
            End With
            tbcCompanyID = New DataGridTextBoxColumn
            With tbcCompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With
            tbcDepartmentID = New DataGridTextBoxColumn
            With tbcDepartmentID
                .MappingName = "DepartmentID"
                .HeaderText = "DepID"
                .Width = 0
            End With
            tbcTitleID = New DataGridTextBoxColumn
            With tbcTitleID
                .MappingName = "TitleID"
                .HeaderText = "TitID"
                .Width = 0
            End With
            tbcFullName = New DataGridTextBoxColumn
            With tbcFullName
                .MappingName = "FullName"
                .HeaderText = "Full Name"
                .Width = 0
            End With
            tbcIdentityNo = New DataGridTextBoxColumn
            With tbcIdentityNo
                .MappingName = "IdentityNo"
                .HeaderText = "Identity No"
                .Width = 0
            End With
            tbcDepartmentName = New DataGridTextBoxColumn
            With tbcDepartmentName
                .MappingName = "DepartmentName"
                .HeaderText = "Department"
                .Width = 0
            End With
            tbcTitleName = New DataGridTextBoxColumn
            With tbcTitleName
                .MappingName = "TitleName"
                .HeaderText = "Job Title"
                .Width = 0
            End With
            tbcInchargeNote = New DataGridTextBoxColumn
            With tbcInchargeNote
                .MappingName = "InchargeNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            tbcDisconPerson = New DataGridBoolColumn
            With tbcDisconPerson
                .MappingName = "DisconPerson"
                .HeaderText = "Left"
                .Width = 0
            End With

            With tsIncharge.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.Incharge_Auto
                        tbcFullName.Width = 200
                        ' The 240 is FullName's 200 plus the Left column's 40, and the four shares
                        ' sum to 1.0. Example: with Me.Width 800 the remainder is 800 - 57 - 240 =
                        ' 503, giving widths 101, 126, 126 and 151 once the products are rounded
                        ' to Integer.
                        tbcIdentityNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        tbcDepartmentName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        tbcTitleName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        tbcInchargeNote.Width = (Me.Width - iRowHeaderWidth - 240) * 0.3
                        With tbcDisconPerson
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                End Select
                ' The adding order sets the column indexes 0 to 10 that sbrTransferToVariable
                ' depends on.
                .Add(tbcInchargeID)
                .Add(tbcPersonID)
                .Add(tbcCompanyID)
                .Add(tbcDepartmentID)
                .Add(tbcTitleID)
                .Add(tbcFullName)
                .Add(tbcIdentityNo)
                .Add(tbcDepartmentName)
                .Add(tbcTitleName)
                .Add(tbcInchargeNote)
                .Add(tbcDisconPerson)
            End With

            ' The style takes effect on the current binding and on later loads, since LoadIncharge
            ' does not touch TableStyles.
            Me.TableStyles.Add(tsIncharge)

        End Set

    End Property

#End Region

    ''' <summary>
    ''' None is 0, so it is also the default value. FindByDisconPerson treats it like a property
    ''' that was never set and applies no DisconPerson filter.
    ''' </summary>
    Public Enum eBoolean
        None    'Both
        Yes
        No
    End Enum
    Public Enum eORGANIZATION_ID
        ''' <summary>
        ''' Every organisation: the -2 that FindByMasterORGANIZATION_IDs reads as no filter.
        ''' </summary>
        All = -2
    End Enum

End Class
