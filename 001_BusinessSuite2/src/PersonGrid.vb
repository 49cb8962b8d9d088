Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Person list grid. FindBy and SortBy properties shape the SQL query run by LoadPerson. ViewBy
''' properties filter the loaded rows at once. ShowColumn picks which columns have width, and
''' TransferToVariable copies the current row into the public fields.
''' </summary>
Public Class PersonGrid

#Region "DeclareVariable"

    ''' <summary>
    ''' Set to 0 just before each fill and to the loaded table's row count after it, so it stays 0
    ''' when the fill fails. It counts the rows loaded, not the rows left visible by a ViewBy
    ''' filter.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Captured from CurrentRowIndex only when TransferToVariable runs. It can be -1, and it does
    ''' not follow later moves of the selection.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' True except while LoadPerson is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    ''' <summary>
    ''' Rebuilt from the mdiBusinessSuite2 settings on every LoadPerson, so a change of server,
    ''' database or login takes effect at the next load.
    ''' </summary>
    Private sEagleControlString As String

    ''' <summary>
    ''' Replaced by a new DataView on every successful load. The RowFilter set through ViewBy lives
    ''' on the view, so a reload shows all loaded rows until a ViewBy property is set again.
    ''' </summary>
    Private dvPerson As New DataView
    ''' <summary>
    ''' Kept across loads and cleared before each fill. It holds the single table
    ''' "dtPerson_Communication", which is also the name the table style in ShowColumn maps to.
    ''' </summary>
    Private dsPerson As New DataSet

    ''' <summary>
    ''' Subtracted from Me.Width in the ShowColumn width formulas before the remaining width is
    ''' shared out, so these columns fill the width left beside the row header.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    '===================
    'TRANSFERTOVARIABLE
    '===================
    Public piPersonID As Integer
    ''' <summary>
    ''' These fields are a snapshot of the current row taken by TransferToVariable. They keep their
    ''' values when the selection moves, until TransferToVariable is called again.
    ''' </summary>
    Public piCommunicationID As Integer
    Public piSaluteID As Integer
    Public piGenderID As Integer
    Public piCityID As Integer
    Public piStateID As Integer
    Public piCountryID As Integer
    Public psFullName As String
    Public psFullNameIdentity As String
    Public psGivenName As String
    Public psSurname As String
    Public psIdentityNo As String
    Public psUserName As String
    Public ptPlace As String
    Public psPostalCode As String
    ''' <summary>
    ''' CityName, StateName and CountryName are loaded and can be shown, but no public field
    ''' receives them.
    ''' </summary>
    Public psPhoneNo As String
    Public psFaxNo As String
    Public psEmail As String
    Public psHandPhone As String
    Public psWebSite As String
    Public ptPersonNote As String
    Public ptMailAddress As String
    Public piAddressFormat As Integer
    Public pbDisconPerson As Boolean

    '==========
    'FIND BY - see FindBy
    '==========
    Private fsFindPersonID As String
    ''' <summary>
    ''' Starts as Nothing. Concatenating Nothing gives an empty string in Visual Basic, so until the
    ''' matching FindBy property is set, the WHERE clause holds only the PersonID term.
    ''' </summary>
    Private fsFindMasterORGANIZATION_ID As String
    Private fsFindDisconPerson As String
    Private fs濾CompanyGroup As String

    '==========
    'VIEW BY - see ViewBy
    '==========
    Private vsFilterPersonID As String
    ''' <summary>
    ''' The CountryID and FullName parts also start as Nothing, so the first RowFilter is just the
    ''' PersonID term.
    ''' </summary>
    Private vsFilterCountryID As String
    Private vsFilterFullName As String

    '==========
    'SORT BY
    '==========
    Private osSortPerson As String
    ''' <summary>
    ''' Defaults to PersonID (value 0), which agrees with the " PersonID " that New puts into
    ''' osSortPerson.
    ''' </summary>
    Private _SortBy As eSortOrder
    Public Enum eSortOrder
        PersonID
        PersonID_DESC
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
    ''' <summary>
    ''' Each style gives widths to its own subset of columns. Every other column stays in the style
    ''' at width 0, so column positions never change between styles.
    ''' </summary>
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto
        NameList_Auto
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
        osSortPerson = " PersonID "

        'SUPPORT CLASS VIEW BY
        vsFilterPersonID = "PersonID >0 "
    End Sub

#End Region

#Region "SupportProcedure"

    ''' <summary>
    ''' NotLoadDataSet reads False only between these two lines, while DataSource is reset and
    ''' refilled. sbrFillPersonGrid catches its own exceptions, so the flag is set back to True
    ''' after a failed load too.
    ''' </summary>
    Public Sub LoadPerson()
        _NotLoadDataSet = False
        Call sbrFillPersonGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Reads whichever row is current at the moment of the call; callers must call it again after
    ''' the selection changes.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' The number of rows loaded by the last LoadPerson, whatever ViewBy filter is applied
    ''' afterwards.
    ''' </summary>
    ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ''' <summary>
    ''' The value stored by the last TransferToVariable, not the grid's live CurrentRowIndex.
    ''' </summary>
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

    ''' <summary>
    ''' Builds the connection string and the SELECT from the current FindBy and SortBy fragments,
    ''' refills dsPerson and binds a fresh view to the grid.
    ''' </summary>
    Private Sub sbrFillPersonGrid()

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

        ' SqlDataAdapter.Fill opens a closed connection and closes it again itself; the Close in
        ' Finally covers the connection however the Try block ends.
        sConnection = New SqlConnection(sEagleControlString)

        Try
            ' Every FindBy fragment is either empty or begins with " AND ", so any mix follows the
            ' fixed first term. For example, FindByDisconPerson = No with 濾CompanyGroup = Bank
            ' gives "WHERE  PersonID > 0  AND DisconPerson = 0  AND (BankID >0)  ORDER BY
            ' PersonID ". DISTINCT merges rows that are equal in every selected column, and the
            ' organisation columns used in the filters are not among them.
            sSelectRelatedComponent = "SELECT DISTINCT PersonID, CommunicationID, SaluteID, GenderID, CityID, StateID, CountryID, " & _
                                    "FullName, FullNameIdentity, GivenName, Surname, IdentityNo, UserName, Place, " & _
                                    "PostalCode, CityName, StateName, CountryName, PhoneNo, FaxNo, Email, HandPhone, " & _
                                    "WebSite, PersonNote, MailAddress, AddressFormat, DisconPerson " & _
                                "FROM vPerson_Communication " & _
                                "WHERE " & fsFindPersonID & fsFindMasterORGANIZATION_ID & fsFindDisconPerson & fs濾CompanyGroup & _
                                " ORDER BY " & osSortPerson

            sAdapter = New SqlDataAdapter(sSelectRelatedComponent, sConnection)
            ' Fill appends rows to an existing table, so the table is cleared first.
            Me.DataSource = Nothing
            dsPerson.Clear()
            ' Reset before the fill so that a failed query leaves RowCount at 0 rather than the
            ' previous count.
            iRowCount = 0
            sAdapter.Fill(dsPerson, "dtPerson_Communication")
            iRowCount = dsPerson.Tables("dtPerson_Communication").Rows.Count
            ' The new view starts with no RowFilter; any earlier ViewBy filter is not carried
            ' over.
            dvPerson = New DataView(dsPerson.Tables("dtPerson_Communication"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvPerson.AllowNew = False
            Me.DataSource = dvPerson

        Catch oError
            ' Any error, from the connection or from the SQL, is shown in a message box and not
            ' rethrown. The grid is then left unbound with an empty DataSet, because both were
            ' cleared before the fill.
            MsgBox(oError.Message)

        Finally
            sConnection.Close()
        End Try

    End Sub

#End Region

#Region "Transfer To Variable"

    ''' <summary>
    ''' Copies the current row's cells into the public fields by column position, or resets them all
    ''' when there is no usable row.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' The index counts rows of the bound view, after any ViewBy filter, and Me.Item reads
        ' through that same view, so the row read is the one shown.
        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no current row; a DBNull in the first column
        ' counts the same. All public fields are then reset to 0, "" or False.
        If iRowIndex >= 0 AndAlso Not IsDBNull(Me.Item(iRowIndex, 0)) Then
            ' Column indexes follow the order in which ShowColumn adds the column styles.
            piPersonID = Me.Item(iRowIndex, 0)
            ' Only column 0 is tested for DBNull; the cells from here on are converted to the
            ' field types as they are.
            piCommunicationID = Me.Item(iRowIndex, 1)
            piSaluteID = Me.Item(iRowIndex, 2)
            piGenderID = Me.Item(iRowIndex, 3)
            piCityID = Me.Item(iRowIndex, 4)
            piStateID = Me.Item(iRowIndex, 5)
            piCountryID = Me.Item(iRowIndex, 6)
            psFullName = Me.Item(iRowIndex, 7)
            psFullNameIdentity = Me.Item(iRowIndex, 8)
            psGivenName = Me.Item(iRowIndex, 9)
            psSurname = Me.Item(iRowIndex, 10)
            psIdentityNo = Me.Item(iRowIndex, 11)
            psUserName = Me.Item(iRowIndex, 12)
            ptPlace = Me.Item(iRowIndex, 13)
            psPostalCode = Me.Item(iRowIndex, 14)
            ' Positions 15 to 17 (CityName, StateName, CountryName) are skipped, so the index
            ' jumps from 14 to 18.
            psPhoneNo = Me.Item(iRowIndex, 18)
            psFaxNo = Me.Item(iRowIndex, 19)
            psEmail = Me.Item(iRowIndex, 20)
            psHandPhone = Me.Item(iRowIndex, 21)
            psWebSite = Me.Item(iRowIndex, 22)
            ptPersonNote = Me.Item(iRowIndex, 23)
            ptMailAddress = Me.Item(iRowIndex, 24)
            piAddressFormat = Me.Item(iRowIndex, 25)
            pbDisconPerson = Me.Item(iRowIndex, 26)
        Else
            ' The same defaults apply whether the grid is empty, unbound or on a row whose first
            ' column is DBNull.
            piPersonID = 0
            piCommunicationID = 0
            piSaluteID = 0
            piGenderID = 0
            piCityID = 0
            piStateID = 0
            piCountryID = 0
            psFullName = ""
            psFullNameIdentity = ""
            psGivenName = ""
            psSurname = ""
            psIdentityNo = ""
            psUserName = ""
            ptPlace = ""
            psPostalCode = ""
            psPhoneNo = ""
            psFaxNo = ""
            psEmail = ""
            psHandPhone = ""
            psWebSite = ""
            ptPersonNote = ""
            ptMailAddress = ""
            piAddressFormat = 0
            pbDisconPerson = False
        End If

    End Sub

#End Region

#Region "Functional"

    ''' <summary>
    ''' Joins the three ViewBy parts into one RowFilter. For example, ViewByCountryID = 7 with an
    ''' empty name gives "PersonID &gt;0  AND CountryID = 7".
    ''' </summary>
    Private Sub sbrViewPerson()
        ' Filters only the rows already loaded and does not query the database again.
        If dvPerson.RowFilter = vsFilterPersonID & vsFilterCountryID & vsFilterFullName AndAlso Me.DataSource Is dvPerson Then Exit Sub
        ' The view is detached while its filter changes and then bound again.
        Me.DataSource = Nothing
        dvPerson.RowFilter = vsFilterPersonID & vsFilterCountryID & vsFilterFullName
        Me.DataSource = dvPerson
    End Sub

    ''' <summary>
    ''' -2 removes the filter. Any other value keeps rows where one of the organisation IDs of the
    ''' roles equals it, plus rows linked to no organisation in any role.
    ''' </summary>
    WriteOnly Property FindByMasterORGANIZATION_IDs() As Integer
        Set(ByVal Value As Integer)
            ' The value is written into the SQL as given. For example, 5 gives " AND (BankOrgID =
            ' 5 OR SupplierOrgID = 5 OR CustomerOrgID = 5 OR EmployeeOrgID = 5 OR (all four NULL))
            ' ". Any value other than -2, including 0 and other negatives, is used literally. It
            ' takes effect at the next LoadPerson.
            Select Case Value
                Case -2
                    fsFindMasterORGANIZATION_ID = ""
                Case Else
                    fsFindMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR EmployeeOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Like the other FindBy properties, this changes only the SQL of the next LoadPerson, not the
    ''' rows already shown.
    ''' </summary>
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

    ''' <summary>
    ''' Each member sets one fragment, and the next LoadPerson applies it. Unspecified keeps rows
    ''' where all four columns are NULL. Organization uses &gt;=0, so an EmployeeOrgID of 0 counts,
    ''' but NULL does not.
    ''' </summary>
    WriteOnly Property 濾CompanyGroup() As eCompanyGroup
        Set(ByVal Value As eCompanyGroup)
            ' The groups follow the roles of the company the person is in charge at; Organization
            ' means a person employed by an organisation.
            Select Case Value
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

    ''' <summary>
    ''' Zero or a negative value clears the country filter. The filter is applied at once to the
    ''' loaded rows, without a database query.
    ''' </summary>
    WriteOnly Property ViewByCountryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                vsFilterCountryID = ""
            End If
            Call sbrViewPerson()
        End Set
    End Property

    ''' <summary>
    ''' The Regex puts brackets around each [, ], * and %, so they match literally in the DataView
    ''' LIKE. For example, "50%" becomes " AND FullName LIKE '%50[%]%' ". An empty string clears the
    ''' filter, and the change applies at once.
    ''' </summary>
    WriteOnly Property ViewByFullName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' A single quote is doubled for the RowFilter literal; the match is on any part.
                vsFilterFullName = " AND FullName LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterFullName = ""
            End If
            Call sbrViewPerson()
        End Set
    End Property

    'Sort order sbrFillPersonGrid
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            ' Only stored for the ORDER BY of the next LoadPerson.
            _SortBy = Value

            ' A value outside the enum is stored in _SortBy but leaves osSortPerson unchanged, so
            ' the previous ORDER BY stays.
            Select Case Value
                Case eSortOrder.PersonID
                    osSortPerson = " PersonID "
                Case eSortOrder.PersonID_DESC
                    osSortPerson = " PersonID DESC "
                Case eSortOrder.FullName
                    osSortPerson = " FullName "
                Case eSortOrder.FullName_DESC
                    osSortPerson = " FullName DESC "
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
            ' Cleared first because the style collection refuses a second style with the same
            ' MappingName, and each set adds one.
            Me.TableStyles.Clear()

            Dim tsPerson As New DataGridTableStyle
            Dim tbcPersonID As DataGridTextBoxColumn
            Dim tbcCommunicationID As DataGridTextBoxColumn
            Dim tbcSaluteID As DataGridTextBoxColumn
            Dim tbcGenderID As DataGridTextBoxColumn
            Dim tbcCityID As DataGridTextBoxColumn
            Dim tbcStateID As DataGridTextBoxColumn
            Dim tbcCountryID As DataGridTextBoxColumn
            Dim tbcFullName As DataGridTextBoxColumn
            Dim tbcFullNameIdentity As DataGridTextBoxColumn
            Dim tbcGivenName As DataGridTextBoxColumn
            Dim tbcSurname As DataGridTextBoxColumn
            Dim tbcIdentityNo As DataGridTextBoxColumn
            Dim tbcUserName As DataGridTextBoxColumn
            Dim tbcPlace As DataGridTextBoxColumn
            Dim tbcPostalCode As DataGridTextBoxColumn
            Dim tbcCityName As DataGridTextBoxColumn
            Dim tbcStateName As DataGridTextBoxColumn
            Dim tbcCountryName As DataGridTextBoxColumn
            Dim tbcPhoneNo As DataGridTextBoxColumn
            Dim tbcFaxNo As DataGridTextBoxColumn
            Dim tbcEmail As DataGridTextBoxColumn
            Dim tbcHandPhone As DataGridTextBoxColumn
            Dim tbcWebSite As DataGridTextBoxColumn
            Dim tbcPersonNote As DataGridTextBoxColumn
            Dim tbcMailAddress As DataGridTextBoxColumn
            Dim tbcAddressFormat As DataGridTextBoxColumn
            Dim tbcDisconPerson As DataGridBoolColumn

            ' Must equal the table name passed to Fill; otherwise the style does not apply and its
            ' column widths and positions are lost.
            tsPerson.MappingName = "dtPerson_Communication"
            tsPerson.AlternatingBackColor = Color.WhiteSmoke

            ' Every column is created at width 0, so it is hidden but still added. This keeps all
            ' 27 positions in place for sbrTransferToVariable in every style.
            tbcPersonID = New DataGridTextBoxColumn
            With tbcPersonID
                .MappingName = "PersonID"
                .HeaderText = "PerID"
                .Width = 0
            End With
            tbcCommunicationID = New DataGridTextBoxColumn
            With tbcCommunicationID
                .MappingName = "CommunicationID"
                .HeaderText = "CmmID"
                .Width = 0
            End With
            tbcSaluteID = New DataGridTextBoxColumn
            With tbcSaluteID
                .MappingName = "SaluteID"
                .HeaderText = "SltID"
                .Width = 0
            End With
            tbcGenderID = New DataGridTextBoxColumn
            With tbcGenderID
                .MappingName = "GenderID"
                .HeaderText = "SexID"
                .Width = 0
            End With
            tbcCityID = New DataGridTextBoxColumn
            With tbcCityID
                .MappingName = "CityID"
                .HeaderText = "CtyID"
                .Width = 0
            End With
            tbcStateID = New DataGridTextBoxColumn
            With tbcStateID
                .MappingName = "StateID"
                .HeaderText = "StaID"
                .Width = 0
            End With
            tbcCountryID = New DataGridTextBoxColumn
            With tbcCountryID
                .MappingName = "CountryID"
                .HeaderText = "CouID"
                .Width = 0
            End With
            tbcFullName = New DataGridTextBoxColumn
            With tbcFullName
                .MappingName = "FullName"
                .HeaderText = "Full Name"
                .Width = 0
            End With
            tbcFullNameIdentity = New DataGridTextBoxColumn
            With tbcFullNameIdentity
                .MappingName = "FullNameIdentity"
                .HeaderText = "Full Name (Identity No)"
                .Width = 0
            End With
            tbcGivenName = New DataGridTextBoxColumn
            With tbcGivenName
                .MappingName = "GivenName"
                .HeaderText = "Given Name"
                .Width = 0
            End With
            tbcSurname = New DataGridTextBoxColumn
            With tbcSurname
                .MappingName = "Surname"
                .HeaderText = "Surname"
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
            tbcPlace = New DataGridTextBoxColumn
            With tbcPlace
                .MappingName = "Place"
                .HeaderText = "Place"
                .Width = 0
            End With
            tbcPostalCode = New DataGridTextBoxColumn
            With tbcPostalCode
                .MappingName = "PostalCode"
                .HeaderText = "P.Code"
                .Width = 0
            End With
            tbcCityName = New DataGridTextBoxColumn
            With tbcCityName
                .MappingName = "CityName"
                .HeaderText = "City"
                .Width = 0
            End With
            tbcStateName = New DataGridTextBoxColumn
            With tbcStateName
                .MappingName = "StateName"
                .HeaderText = "State"
                .Width = 0
            End With
            tbcCountryName = New DataGridTextBoxColumn
            With tbcCountryName
                .MappingName = "CountryName"
                .HeaderText = "Country"
                .Width = 0
            End With
            tbcPhoneNo = New DataGridTextBoxColumn
            With tbcPhoneNo
                .MappingName = "PhoneNo"
                .HeaderText = "Tel No"
                .Width = 0
            End With
            tbcFaxNo = New DataGridTextBoxColumn
            With tbcFaxNo
                .MappingName = "FaxNo"
                .HeaderText = "Fax No"
                .Width = 0
            End With
            tbcEmail = New DataGridTextBoxColumn
            With tbcEmail
                .MappingName = "Email"
                .HeaderText = "Email"
                .Width = 0
            End With
            tbcHandPhone = New DataGridTextBoxColumn
            With tbcHandPhone
                .MappingName = "HandPhone"
                .HeaderText = "Hand Phone"
                .Width = 0
            End With
            tbcWebSite = New DataGridTextBoxColumn
            With tbcWebSite
                .MappingName = "WebSite"
                .HeaderText = "Web Site"
                .Width = 0
            End With
            tbcPersonNote = New DataGridTextBoxColumn
            With tbcPersonNote
                .MappingName = "PersonNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            tbcMailAddress = New DataGridTextBoxColumn
            With tbcMailAddress
                .MappingName = "MailAddress"
                .HeaderText = "Mailing Address"
                .Width = 0
            End With
            tbcAddressFormat = New DataGridTextBoxColumn
            With tbcAddressFormat
                .MappingName = "AddressFormat"
                .HeaderText = "Fmt"
                .Width = 0
            End With
            tbcDisconPerson = New DataGridBoolColumn
            With tbcDisconPerson
                .MappingName = "DisconPerson"
                .HeaderText = "Discon"
                .Width = 0
            End With

            With tsPerson.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.Particular_Auto
                        tbcFullName.Width = 200
                        ' The 240 is the fixed FullName 200 plus DisconPerson 40, and the shares
                        ' 0.15+0.15+0.2+0.15+0.35 sum to 1. With Me.Width 800 the remainder is
                        ' 503, so GivenName gets 503*0.15 = 75.45, rounded to 75 on conversion to
                        ' Integer. IdentityNo gets 100.6, rounded to 101.
                        tbcGivenName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcSurname.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcIdentityNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        tbcUserName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcPersonNote.Width = (Me.Width - iRowHeaderWidth - 240) * 0.35
                        With tbcDisconPerson
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.Location_Auto
                        tbcFullName.Width = 200
                        ' Only FullName's 200 is fixed here, and the shares 0.3+0.1+0.2+0.2+0.2
                        ' sum to 1. With Me.Width 800 the remainder is 543, so Place gets 162.9,
                        ' rounded to 163.
                        tbcPlace.Width = (Me.Width - iRowHeaderWidth - 200) * 0.3
                        tbcPostalCode.Width = (Me.Width - iRowHeaderWidth - 200) * 0.1
                        tbcCityName.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        tbcStateName.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        tbcCountryName.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2

                    Case eGridStyle.Contact_Auto
                        tbcFullName.Width = 200
                        ' The shares 0.2+0.15+0.25+0.2+0.2 sum to 1 of the width left after
                        ' FullName's 200.
                        tbcPhoneNo.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        tbcFaxNo.Width = (Me.Width - iRowHeaderWidth - 200) * 0.15
                        tbcEmail.Width = (Me.Width - iRowHeaderWidth - 200) * 0.25
                        tbcHandPhone.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        tbcWebSite.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2

                    Case eGridStyle.NameList_Auto
                        ' No fixed column here: with Me.Width 800 the remainder is 743, so
                        ' FullName gets 445.8 (446) and IdentityNo 297.2 (297).
                        tbcFullName.Width = (Me.Width - iRowHeaderWidth - 0) * 0.6
                        tbcIdentityNo.Width = (Me.Width - iRowHeaderWidth - 0) * 0.4

                End Select
                ' The order of these Add calls sets column positions 0 to 26, and
                ' sbrTransferToVariable reads the cells by those positions. Reordering them
                ' changes which value lands in which field.
                .Add(tbcPersonID)
                .Add(tbcCommunicationID)
                .Add(tbcSaluteID)
                .Add(tbcGenderID)
                .Add(tbcCityID)
                .Add(tbcStateID)
                .Add(tbcCountryID)
                .Add(tbcFullName)
                .Add(tbcFullNameIdentity)
                .Add(tbcGivenName)
                .Add(tbcSurname)
                .Add(tbcIdentityNo)
                .Add(tbcUserName)
                .Add(tbcPlace)
                .Add(tbcPostalCode)
                .Add(tbcCityName)
                .Add(tbcStateName)
                .Add(tbcCountryName)
                .Add(tbcPhoneNo)
                .Add(tbcFaxNo)
                .Add(tbcEmail)
                .Add(tbcHandPhone)
                .Add(tbcWebSite)
                .Add(tbcPersonNote)
                .Add(tbcMailAddress)
                .Add(tbcAddressFormat)
                .Add(tbcDisconPerson)
            End With

            ' The style takes effect once it is added; until ShowColumn is set, no style is
            ' present.
            Me.TableStyles.Add(tsPerson)

        End Set

    End Property

#End Region

    ''' <summary>
    ''' FindByDisconPerson maps Yes to 1 and No to 0. An unset fsFindDisconPerson behaves like None.
    ''' </summary>
    Public Enum eBoolean
        ''' <summary>
        ''' Both: no filter on the flag.
        ''' </summary>
        None    'Both
        Yes
        No
    End Enum
    ''' <summary>
    ''' Each member selects one fragment in 濾CompanyGroup; All adds no condition.
    ''' </summary>
    Public Enum eCompanyGroup
        All
        Unspecified
        Bank
        Supplier
        Customer
        Organization
    End Enum
    ''' <summary>
    ''' Holds only the value that FindByMasterORGANIZATION_IDs treats as no filter; other
    ''' organisation IDs are passed as plain integers.
    ''' </summary>
    Public Enum eORGANIZATION_ID
        ''' <summary>
        ''' Every organisation: the -2 that FindByMasterORGANIZATION_IDs reads as no filter.
        ''' </summary>
        All = -2
    End Enum

End Class
