Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Grid of the persons who may be given a login: employees of an organisation and persons in
''' charge at its banks, suppliers and customers. FindBy and SortBy properties shape the SQL
''' query run by LoadUser, and TransferToVariable copies the current row into the public fields.
''' </summary>
Public Class UserGrid

#Region "DeclareVariable"

    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' True except while LoadUser is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private sEagleControlString As String

    Private dvUser As New DataView
    Private dsUser As New DataSet

    Private iRowHeaderWidth As Integer = 57

    '===================
    'TRANSFERTOVARIABLE
    '===================
    Public piPersonID As Integer
    Public psFullName As String
    Public psIdentityNo As String
    Public psUserName As String
    Public pbPersonnelDept As Boolean

    '==========
    'FIND BY - see FindBy
    '==========
    Private fsFindPersonID As String
    Private fsFindMasterORGANIZATION_ID As String
    Private fsFindMasterCompanyID As String
    Private fsFindDepartmentID As String
    Private fsFindTitleID As String
    Private fsFindDisconPerson As String
    Private fs濾CompanyGroup As String

    '==========
    'SORT BY
    '==========
    Private osSortUser As String
    Private _SortBy As eSortOrder
    Public Enum eSortOrder
        FullName
        FullName_DESC
        PersonID
        PersonID_DESC
    End Enum

    '============
    'EAGLE Grid
    '============
    ''' <summary>
    ''' No table style exists until ShowColumn is set.
    ''' </summary>
    Private _ShowColumn As eGridStyle
    Public Enum eGridStyle
        User_Auto
    End Enum

#End Region

#Region "InitializeComponent"

    ''' <summary>
    ''' These defaults give the WHERE clause, ORDER BY and RowFilter a valid first term before any
    ''' FindBy, SortBy or ViewBy property is set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'SUPPORT CLASS FIND BY
        fsFindPersonID = " PersonID > 0 "

        'SUPPORT CLASS SORT BY
        osSortUser = " FullName "
    End Sub

#End Region

#Region "SupportProcedure"

    Public Sub LoadUser()
        _NotLoadDataSet = False
        Call sbrFillUserGrid()
        _NotLoadDataSet = True
    End Sub

    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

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

    ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

#End Region

#Region "FillDataSet"

    Private Sub sbrFillUserGrid()

        Dim sConnection As SqlConnection
        Dim sAdapter As SqlDataAdapter
        Dim sSelectRelatedComponent As String
        Dim oError As Exception

        ' An empty USER_ID selects Windows authentication. Otherwise LOCAL_ADMIN selects the sa
        ' login, and any other login uses the user's own credentials.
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

        sConnection = New SqlConnection(sEagleControlString)

        Try
            sSelectRelatedComponent = "SELECT DISTINCT PersonID, FullName, IdentityNo, UserName, PersonnelDept, DisconPerson " & _
                                "FROM vPerson_Incharge_Employee " & _
                                "WHERE " & fsFindPersonID & fsFindMasterORGANIZATION_ID & fsFindMasterCompanyID & fsFindDepartmentID & fsFindTitleID & fsFindDisconPerson & fs濾CompanyGroup & _
                                " ORDER BY " & osSortUser

            sAdapter = New SqlDataAdapter(sSelectRelatedComponent, sConnection)
            ' Fill appends rows to an existing table, so the table is cleared first.
            Me.DataSource = Nothing
            dsUser.Clear()
            iRowCount = 0
            sAdapter.Fill(dsUser, "dtPerson_User")
            iRowCount = dsUser.Tables("dtPerson_User").Rows.Count
            dvUser = New DataView(dsUser.Tables("dtPerson_User"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvUser.AllowNew = False
            Me.DataSource = dvUser

        Catch oError
            MsgBox(oError.Message)

        Finally
            sConnection.Close()
        End Try

    End Sub

#End Region

#Region "Transfer To Variable"

    Private Sub sbrTransferToVariable()
        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no current row; a DBNull in the first column
        ' counts the same. All public fields are then reset to 0, "" or False.
        If iRowIndex >= 0 AndAlso Not IsDBNull(Me.Item(iRowIndex, 0)) Then
            ' Column indexes follow the order in which ShowColumn adds the column styles.
            piPersonID = Me.Item(iRowIndex, 0)
            psFullName = Me.Item(iRowIndex, 1)
            psIdentityNo = Me.Item(iRowIndex, 2)
            psUserName = Me.Item(iRowIndex, 3)
            pbPersonnelDept = Me.Item(iRowIndex, 4)
        Else
            piPersonID = 0
            psFullName = ""
            psIdentityNo = ""
            psUserName = ""
            pbPersonnelDept = False
        End If

    End Sub

#End Region

#Region "Functional"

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
                    fsFindMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR EmployeeOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
            End Select
        End Set
    End Property

    WriteOnly Property FindByMasterCompanyID() As Integer
        Set(ByVal Value As Integer)
            ' 0 leaves the condition out. Otherwise the person must be in charge at the company or
            ' employed by the organisation that the company is.
            If Value = 0 Then
                fsFindMasterCompanyID = ""
            Else
                fsFindMasterCompanyID = " AND (InchargeComID = " & Value & " OR OrganizationComID = " & Value & ") "
            End If
        End Set
    End Property

    WriteOnly Property FindByDepartmentID() As Integer
        Set(ByVal Value As Integer)
            ' 0 leaves the condition out; any other value is matched exactly. Like every FindBy
            ' property it takes effect at the next load.
            If Value = 0 Then
                fsFindDepartmentID = ""
            Else
                fsFindDepartmentID = " AND DepartmentID = " & Value
            End If
        End Set
    End Property

    WriteOnly Property FindByTitleID() As Integer
        Set(ByVal Value As Integer)
            ' 0 leaves the condition out; any other value is matched exactly. Like every FindBy
            ' property it takes effect at the next load.
            If Value = 0 Then
                fsFindTitleID = ""
            Else
                fsFindTitleID = " AND TitleID = " & Value
            End If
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

    WriteOnly Property 濾CompanyGroup() As eCompanyGroup
        Set(ByVal Value As eCompanyGroup)
            ' The groups follow the roles of the company the person is in charge at; Organization
            ' means a person employed by an organisation.
            Select Case Value
                Case eCompanyGroup.None
                    fs濾CompanyGroup = " AND (BankID =0 AND SupplierID =0 AND CustomerID =0 AND EmployeeOrgID =0) "
                Case eCompanyGroup.All
                    fs濾CompanyGroup = ""
                Case eCompanyGroup.Unspecified
                    fs濾CompanyGroup = " AND (BankID IS NULL AND SupplierID IS NULL AND CustomerID IS NULL AND EmployeeOrgID IS NULL) "
                Case eCompanyGroup.Bank
                    fs濾CompanyGroup = " AND (BankID >0) "
                Case eCompanyGroup.Supplier
                    fs濾CompanyGroup = " AND (SupplierID >0) "
                Case eCompanyGroup.Customer
                    fs濾CompanyGroup = " AND (CustomerID >0) "
                Case eCompanyGroup.Organization
                    fs濾CompanyGroup = " AND (EmployeeOrgID >=0) "
            End Select
        End Set
    End Property

    'Sort order sbrFillUserGrid
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            ' Only stored for the ORDER BY of the next LoadUser.
            _SortBy = Value

            Select Case Value
                Case eSortOrder.FullName
                    osSortUser = " FullName "
                Case eSortOrder.FullName_DESC
                    osSortUser = " FullName DESC "
                Case eSortOrder.PersonID
                    osSortUser = " PersonID "
                Case eSortOrder.PersonID_DESC
                    osSortUser = " PersonID DESC "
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
            Me.TableStyles.Clear()

            Dim tsUser As New DataGridTableStyle
            Dim tbcPersonID As DataGridTextBoxColumn
            Dim tbcFullName As DataGridTextBoxColumn
            Dim tbcIdentityNo As DataGridTextBoxColumn
            Dim tbcUserName As DataGridTextBoxColumn
            Dim tbcPersonnelDept As DataGridBoolColumn
            Dim tbcDisconPerson As DataGridBoolColumn

            tsUser.MappingName = "dtPerson_User"
            tsUser.AlternatingBackColor = Color.WhiteSmoke

            tbcPersonID = New DataGridTextBoxColumn
            With tbcPersonID
                .MappingName = "PersonID"
                .HeaderText = "PerID"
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
            tbcUserName = New DataGridTextBoxColumn
            With tbcUserName
                .MappingName = "UserName"
                .HeaderText = "User Name"
                .Width = 0
            End With
            tbcPersonnelDept = New DataGridBoolColumn
            With tbcPersonnelDept
                .MappingName = "PersonnelDept"
                .HeaderText = "HR"
                .Width = 0
            End With
            tbcDisconPerson = New DataGridBoolColumn
            With tbcDisconPerson
                .MappingName = "DisconPerson"
                .HeaderText = "Left"
                .Width = 0
            End With

            With tsUser.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.User_Auto
                        tbcFullName.Width = (Me.Width - iRowHeaderWidth - 40) * 0.45
                        tbcIdentityNo.Width = (Me.Width - iRowHeaderWidth - 40) * 0.25
                        tbcUserName.Width = (Me.Width - iRowHeaderWidth - 40) * 0.3
                        With tbcPersonnelDept
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                End Select
                .Add(tbcPersonID)
                .Add(tbcFullName)
                .Add(tbcIdentityNo)
                .Add(tbcUserName)
                .Add(tbcPersonnelDept)
                .Add(tbcDisconPerson)
            End With

            Me.TableStyles.Add(tsUser)

        End Set

    End Property

#End Region

    Public Enum eBoolean
        ''' <summary>
        ''' Both: no filter on the flag.
        ''' </summary>
        None    'Both
        Yes
        No
    End Enum
    Public Enum eCompanyGroup
        ''' <summary>
        ''' None is 0 and All is 1, so an unassigned eCompanyGroup reads as None, not All.
        ''' </summary>
        None
        All
        Unspecified
        Bank
        Supplier
        Customer
        Organization
    End Enum

End Class
