''' <summary>
''' Shows rows of the vCustomer_Communication view in a DataGrid and copies the current row into
''' public fields. A load builds a SQL query from the WHERE fragments set by the FindBy properties
''' and the ORDER BY set by SortBy, fills dsCustomer and binds a fresh DataView over the result. The
''' ViewBy properties then narrow that view in memory through its RowFilter, with no call to the
''' server. ShowColumn installs a table style whose column order fixes the cell indexes that
''' TransferToVariable reads. The usual order is: set FindBy and SortBy, call LoadCustomer,
''' optionally set ViewBy and ShowColumn, then call TransferToVariable to read the current row.
''' </summary>
Public Class CustomerGrid
    Inherits DataGrid

    Dim MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Number of rows in the whole loaded table from the last fill; the ViewBy filters do not
    ''' change it.
    ''' </summary>
    Private iRowCount As Int32
    ''' <summary>
    ''' Grid row read by the last TransferToVariable call; it is not kept in step with later changes
    ''' of the current row.
    ''' </summary>
    Private iRowIndex As Int32

    ''' <summary>
    ''' False only while LoadCustomer is filling the grid, so callers can tell through
    ''' NotLoadDataSet whether a reload is under way.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True   'Property - Boolean
    Private bDesign As Boolean                  'Var - Boolean (CustomerDesign)
    Private sEagleControlString As String       'Var - String  (DB ControlString)
    ''' <summary>
    ''' Replaced by a new DataView on every load, so a RowFilter set earlier is dropped until a
    ''' ViewBy property is set again.
    ''' </summary>
    Private dvCustomer As New DataView          'Object
    Private dsCustomer As New DataSet           'Object


    ''' <summary>
    ''' Subtracted from the grid width in ShowColumn before the rest of the width is shared among
    ''' the visible columns.
    ''' </summary>
    Private iRowHeaderWidth As Int32 = 57

    ''' <summary>
    ''' Filled from the current row by TransferToVariable. When there is no usable row they are
    ''' reset: CurrencyID and PaymentID to -1, the other numbers to 0, strings to empty and flags to
    ''' False.
    ''' </summary>
    Public piAddressFormat As Int32
    Public piFieldID As Int32
    Public piCurrencyID As Int32
    Public piPaymentID As Int32
    Public piCityID As Int32
    Public piStateID As Int32
    Public piCountryID As Int32
    Public piCustomerID As Int32
    Public piCompanyID As Int32
    Public piCommunicationID As Int32
    Public psCompanyCode As String
    Public psCompanyName As String
    Public psCompanyBranch As String
    Public psCompanyNameBranch As String
    Public psRegistrationNo As String
    Public ptPlace As String
    Public psPostalCode As String
    Public psCityName As String
    Public psStateName As String
    Public psCountryName As String
    Public psPhoneNo As String
    Public psFaxNo As String
    Public psEmail As String
    Public psHandPhone As String
    Public psWebSite As String
    Public ptCustomerNote As String
    Public ptCompanyNote As String
    Public ptMailAddress As String
    Public pbDisconCustomer As Boolean
    Public pbDisconCompany As Boolean


    ''' <summary>
    ''' SQL WHERE fragments. The customer fragment comes first and has no leading AND. The other two
    ''' start with AND and stay Nothing, which concatenates as empty, until their properties are
    ''' set.
    ''' </summary>
    Private fsFindCustomerID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindDisconCustomer As String

    ''' <summary>
    ''' RowFilter fragments applied in memory by sbrViewCustomer. The FieldID part leads without
    ''' AND, and the rest stay Nothing, which joins as empty, until set.
    ''' </summary>
    Private vsFilterFieldID As String
    Private vsFilterCountryID As String
    Private vsFilterStateID As String
    Private vsFilterCompanyNameBranch As String


    ''' <summary>
    ''' ORDER BY text used by the next load, changed only through SortBy.
    ''' </summary>
    Private osSortCustomer As String

    ''' <summary>
    ''' These defaults give a query for every customer with a positive ID, ordered by CustomerID,
    ''' and a view filter that keeps any FieldID of zero or more.
    ''' </summary>
    Sub New()
        MyBase.New()
        InitializeComponent()

        fsFindCustomerID = " CustomerID > 0 "
        osSortCustomer = " CustomerID "
        vsFilterFieldID = "FieldID >=0 "
    End Sub

    ''' <summary>
    ''' Runs the query with the current FindBy and SortBy settings. sbrFillCustomerGrid catches its
    ''' own exceptions, so the flag is set back to True even when the load fails.
    ''' </summary>
    Public Sub LoadCustomer()
        _NotLoadDataSet = False

        sbrFillCustomerGrid()

        _NotLoadDataSet = True
    End Sub

    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    Public ReadOnly Property RowCount() As Int32
        Get
            RowCount = iRowCount
        End Get
    End Property

    Public ReadOnly Property RowIndex() As Int32
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' Returns the grid's own DataSet object, whose table is cleared and refilled on each load
    ''' rather than replaced.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsCustomer
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' Any value other than eDesign.No sets bDesign to True.
    ''' </summary>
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
    ''' Builds a connection string, runs the query and rebinds the grid. Credentials come from
    ''' shared members of mdiBusinessSuite2: an empty USER_ID selects Windows integrated security,
    ''' LOCAL_ADMIN selects the sa account with SA_PASSWORD, and otherwise USER_ID and PASSWORD are
    ''' used.
    ''' </summary>
    Private Sub sbrFillCustomerGrid()
        Dim cmdToExecute As SqlClient.SqlCommand
        Dim cnToDatabase As SqlClient.SqlConnection
        Dim adlData As SqlClient.SqlDataAdapter
        Dim sSQLSelect As String

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & _
                                    mdiBusinessSuite2.SERVER_NAME & _
                                    ";DataBase =" & _
                                    mdiBusinessSuite2.DATABASE & _
                                    ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & _
                                    mdiBusinessSuite2.SERVER_NAME & _
                                    "; DataBase =" & _
                                    mdiBusinessSuite2.DATABASE & _
                                    "; User ID=sa; Password=" & _
                                    mdiBusinessSuite2.SA_PASSWORD & _
                                    "; "
        Else
            sEagleControlString = "Server=" & _
                                    mdiBusinessSuite2.SERVER_NAME & _
                                    "; DataBase =" & _
                                    mdiBusinessSuite2.DATABASE & _
                                    "; User ID=" & _
                                    mdiBusinessSuite2.USER_ID & _
                                    "; Password=" & _
                                    mdiBusinessSuite2.PASSWORD & _
                                    "; "
        End If


        ' Fill opens the connection itself when it is closed and closes it afterwards. The Close
        ' in Finally runs on every path, including a failed Fill.
        cnToDatabase = New SqlClient.SqlConnection(sEagleControlString)
        cmdToExecute = New SqlClient.SqlCommand
        Try


            ' Example: FindByCustomerID 0, FindByORGANIZATION_ID 5, FindByDisconCustomer No and
            ' SortBy CompanyNameBranch_DESC give WHERE CustomerID > 0 AND OrganizationID = 5 AND
            ' DisconCustomer = 0 ORDER BY CompanyNameBranch DESC.
            sSQLSelect = "SELECT * " & _
                         "FROM vCustomer_Communication WHERE " & _
                         fsFindCustomerID & fsFindORGANIZATION_ID & fsFindDisconCustomer & _
                         " ORDER BY " & osSortCustomer

            adlData = New SqlClient.SqlDataAdapter(sSQLSelect, cnToDatabase)

            ' The grid is unbound before its table is cleared and refilled, so it does not follow
            ' the rows while they are removed and added. If Fill throws, the grid stays unbound.
            DataSource = Nothing
            ' Clear removes the rows but keeps the table and its columns. Fill then adds the new
            ' rows to the same dtCustomer_Communication table, the name that ShowColumn's table
            ' style maps to.
            dsCustomer.Clear()
            adlData.Fill(dsCustomer, "dtCustomer_Communication")

            'Count No Of Rows
            iRowCount = dsCustomer.Tables("dtCustomer_Communication").Rows.Count

            ' A new view starts with an empty RowFilter, so a load shows every fetched row even if
            ' ViewBy filters were set before it.
            dvCustomer = New DataView(dsCustomer.Tables("dtCustomer_Communication"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvCustomer.AllowNew = False


            ' Binding the view rather than the table lets the ViewBy filters act on what the grid
            ' shows.
            DataSource = dvCustomer


        Catch eError As Exception
            ' If Fill failed part-way, the count covers whatever rows reached the table. If the
            ' table was never created, the count is 0.
            If dsCustomer.Tables.Contains("dtCustomer_Communication") Then
                iRowCount = dsCustomer.Tables("dtCustomer_Communication").Rows.Count
            Else
                iRowCount = 0
            End If
            MsgBox(eError.Message)

        Finally

            cnToDatabase.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Reads cells by column index through the grid's indexer. The indexes follow the order in
    ''' which ShowColumn adds column styles: 0 is CustomerID and 30 is DisconCompany, and 14,
    ''' CurrencyName, is not copied. Hidden columns of width 0 still count. Adding, removing or
    ''' reordering a column style shifts every index after it.
    ''' </summary>
    Private Sub sbrTransferToVariable()

        ' CurrentRowIndex is below zero when the grid has no current row, which leads to the reset
        ' branch at the end.
        iRowIndex = CurrentRowIndex      'Get Current Row

        If iRowIndex >= 0 Then

            ' Only CustomerID is tested for DBNull; a null there resets every field, the same as
            ' having no row.
            If Not IsDBNull(Me(iRowIndex, 0)) Then
                ' Every grid style falls to Case Else, so the same column mapping is used whatever
                ' ShowColumn holds.
                Select Case _ShowColumn          'Get Show Column
                    Case Else
                        ' Each cell comes back as an Object and is converted implicitly to the
                        ' type of the field it is assigned to.
                        piCustomerID = Me(iRowIndex, 0)
                        piFieldID = Me(iRowIndex, 1)
                        piCurrencyID = Me(iRowIndex, 2)
                        piCityID = Me(iRowIndex, 3)
                        piStateID = Me(iRowIndex, 4)
                        piCountryID = Me(iRowIndex, 5)
                        piCompanyID = Me(iRowIndex, 6)
                        piCommunicationID = Me(iRowIndex, 7)
                        piPaymentID = Me(iRowIndex, 8)
                        psCompanyNameBranch = Me(iRowIndex, 9)
                        psCompanyName = Me(iRowIndex, 10)
                        psCompanyBranch = Me(iRowIndex, 11)
                        psCompanyCode = Me(iRowIndex, 12)
                        psRegistrationNo = Me(iRowIndex, 13)
                        ptPlace = Me(iRowIndex, 15)
                        psPostalCode = Me(iRowIndex, 16)
                        psCityName = Me(iRowIndex, 17)
                        psStateName = Me(iRowIndex, 18)
                        psCountryName = Me(iRowIndex, 19)
                        psPhoneNo = Me(iRowIndex, 20)
                        psFaxNo = Me(iRowIndex, 21)
                        psEmail = Me(iRowIndex, 22)
                        psHandPhone = Me(iRowIndex, 23)
                        psWebSite = Me(iRowIndex, 24)
                        ptCustomerNote = Me(iRowIndex, 25)
                        ptCompanyNote = Me(iRowIndex, 26)
                        ptMailAddress = Me(iRowIndex, 27)
                        piAddressFormat = Me(iRowIndex, 28)
                        pbDisconCustomer = Me(iRowIndex, 29)
                        pbDisconCompany = Me(iRowIndex, 30)

                End Select
            Else

                piCustomerID = 0
                piFieldID = 0
                piCurrencyID = -1
                piCityID = 0
                piStateID = 0
                piCountryID = 0
                piCompanyID = 0
                piCommunicationID = 0
                piPaymentID = -1
                psCompanyNameBranch = ""
                psCompanyName = ""
                psCompanyBranch = ""
                psCompanyCode = ""
                psRegistrationNo = ""
                ptPlace = ""
                psPostalCode = ""
                psCityName = ""
                psStateName = ""
                psCountryName = ""
                psPhoneNo = ""
                psFaxNo = ""
                psEmail = ""
                psHandPhone = ""
                psWebSite = ""
                ptCustomerNote = ""
                ptCompanyNote = ""
                ptMailAddress = ""
                piAddressFormat = 0
                pbDisconCustomer = False
                pbDisconCompany = False


            End If
        Else
            piCustomerID = 0
            piFieldID = 0
            piCurrencyID = -1
            piCityID = 0
            piStateID = 0
            piCountryID = 0
            piCompanyID = 0
            piCommunicationID = 0
            piPaymentID = -1
            psCompanyNameBranch = ""
            psCompanyName = ""
            psCompanyBranch = ""
            psCompanyCode = ""
            psRegistrationNo = ""
            ptPlace = ""
            psPostalCode = ""
            psCityName = ""
            psStateName = ""
            psCountryName = ""
            psPhoneNo = ""
            psFaxNo = ""
            psEmail = ""
            psHandPhone = ""
            psWebSite = ""
            ptCustomerNote = ""
            ptCompanyNote = ""
            ptMailAddress = ""
            piAddressFormat = 0
            pbDisconCustomer = False
            pbDisconCompany = False
        End If

    End Sub
    ''' <summary>
    ''' Applies the joined ViewBy fragments as the view's RowFilter. It returns early when that
    ''' filter is already set and the grid is bound to the view, so a setter that repeats a value
    ''' causes no rebind. Example: ViewByFieldID 3 then ViewByCountryID 7 give FieldID = 3 AND
    ''' CountryID = 7.
    ''' </summary>
    Private Sub sbrViewCustomer()

        If dvCustomer.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterStateID & vsFilterCompanyNameBranch AndAlso DataSource Is dvCustomer Then Exit Sub
        ' The grid is unbound while the filter changes and rebound afterwards, so it rebuilds its
        ' rows from the filtered view.
        DataSource = Nothing
        dvCustomer.RowFilter = vsFilterFieldID & _
                                vsFilterCountryID & _
                                vsFilterStateID & _
                                vsFilterCompanyNameBranch

        DataSource = dvCustomer

    End Sub

    ''' <summary>
    ''' Only sets the WHERE fragment; the change takes effect at the next LoadCustomer. 0 keeps IDs
    ''' above 0, -2 keeps only ID 0, and -3 keeps 0 and above. Any other value, -1 included, matches
    ''' that exact ID, so -1 gives CustomerID = -1.
    ''' </summary>
    Public WriteOnly Property FindByCustomerID() As Int32
        Set(ByVal Value As Int32)
            Select Case Value
                Case 0 'Get All Records
                    fsFindCustomerID = " CustomerID > 0 "
                Case Is = -2 'Non Record
                    fsFindCustomerID = " CustomerID = 0 "
                Case Is = -3 ' Get All Records
                    fsFindCustomerID = " CustomerID >= 0 "
                Case Else
                    fsFindCustomerID = " CustomerID = " & Value
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Case Is &gt;= 0 is tested first, so 0 gives AND OrganizationID = 0. -2 drops the condition,
    ''' -3 keeps IDs above 0, and -4 keeps 0 and above. Any other negative is matched as an exact
    ''' ID. The change is applied at the next load.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Int32
        Set(ByVal Value As Int32)
            Select Case Value
                Case Is >= 0 'Get Particular ID 
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case Is = -2 'Get All Organization
                    fsFindORGANIZATION_ID = ""
                Case Is = -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Is = -4
                    fsFindORGANIZATION_ID = " AND OrganizationID >=0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The eBoolean numbers (None 0, Yes 1, No 2) are not the stored values: No maps to
    ''' DisconCustomer = 0 and Yes to 1. None, or any other value, removes the condition. The change
    ''' is applied at the next load.
    ''' </summary>
    Public WriteOnly Property FindByDisconCustomer() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindDisconCustomer = " AND DisconCustomer = 0 "
                Case eBoolean.Yes
                    fsFindDisconCustomer = " AND DisconCustomer = 1 "
                Case Else  'Get All
                    fsFindDisconCustomer = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each ViewBy setter updates its fragment and refilters the loaded rows at once, with no
    ''' database call. A FieldID of 0 or below keeps every row whose FieldID is 0 or more.
    ''' </summary>
    Public WriteOnly Property ViewByFieldID() As Int32
        Set(ByVal Value As Int32)
            If Value > 0 Then
                vsFilterFieldID = "FieldID = " & Value.ToString
            Else
                vsFilterFieldID = "FieldID >=0 "
            End If
            sbrViewCustomer()
        End Set
    End Property

    ''' <summary>
    ''' As with FieldID, only a positive ID adds a condition; zero or below removes it and shows
    ''' every country again.
    ''' </summary>
    Public WriteOnly Property ViewByCountryID() As Int32
        Set(ByVal Value As Int32)
            If Value > 0 Then
                vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                vsFilterCountryID = ""
            End If
            sbrViewCustomer()
        End Set
    End Property

    ''' <summary>
    ''' Zero or below removes the state condition; the other fragments are kept unchanged.
    ''' </summary>
    Public WriteOnly Property ViewByStateID() As Int32
        Set(ByVal Value As Int32)
            If Value > 0 Then
                vsFilterStateID = " AND StateID = " & Value.ToString
            Else
                vsFilterStateID = ""
            End If
            sbrViewCustomer()
        End Set
    End Property

    ''' <summary>
    ''' Nothing compares equal to an empty string in Visual Basic, so it also removes the filter.
    ''' Example: 50% becomes CompanyNameBranch LIKE '%50[%]%', which matches names containing the
    ''' literal text 50%.
    ''' </summary>
    Public WriteOnly Property ViewByCompanyNameBranch() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Doubling single quotes keeps a name such as O'Neil a valid string literal in the
                ' DataView filter expression, and bracketing wildcard characters matches them literally.
                vsFilterCompanyNameBranch = " AND CompanyNameBranch LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterCompanyNameBranch = ""
            End If
            sbrViewCustomer()
        End Set
    End Property

    ''' <summary>
    ''' Starts as CustomerID, the first enum member, which matches the constructor's ORDER BY.
    ''' </summary>
    Private _SortBy As eSortOrder 'Property - Enumeration eSortOrder
    Public Enum eSortOrder  'Enumeration
        CustomerID
        CustomerID_DESC
        CompanyNameBranch
        CompanyNameBranch_DESC
    End Enum
    ''' <summary>
    ''' The setter only changes the ORDER BY text used by the next load. A value outside the four
    ''' members is stored but leaves the previous ORDER BY in place.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.CustomerID
                    osSortCustomer = " CustomerID "
                Case eSortOrder.CustomerID_DESC
                    osSortCustomer = " CustomerID DESC "
                Case eSortOrder.CompanyNameBranch
                    osSortCustomer = " CompanyNameBranch "
                Case eSortOrder.CompanyNameBranch_DESC
                    osSortCustomer = " CompanyNameBranch DESC "

            End Select
        End Set
    End Property


    Private GridStyle, csColumn As String
    Private _ShowColumn As eGridStyle 'Property - Enumeration eGridStyle
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    ''' <summary>
    ''' Each member selects which columns ShowColumn makes visible and how it sizes them;
    ''' Particular_Auto is the default, 0.
    ''' </summary>
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto

    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' Replaces the grid's table style. Every column of the view gets a style of width 0, so all
    ''' start hidden, and the chosen layout then gives widths to a few. Widths come from the grid's
    ''' Width when the property is set and are not recomputed if the grid is resized later.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)

            _ShowColumn = Value    'Get Parameter

            TableStyles.Clear()

            'Add DataView Style to DataGrid
            Dim dgTableStyle As New DataGridTableStyle

            With dgTableStyle
                ' Must equal the table name used by Fill, or the style does not apply to the bound
                ' view.
                .MappingName = "dtCustomer_Communication"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            'Declare column style for columns available in DataView
            Dim gcCustomerID As New DataGridTextBoxColumn          'CustomerID
            Dim gcFieldID As New DataGridTextBoxColumn             'FieldID
            Dim gcCurrencyID As New DataGridTextBoxColumn          'CurrencyID
            Dim gcCityID As New DataGridTextBoxColumn              'CityID
            Dim gcStateID As New DataGridTextBoxColumn             'StateID
            Dim gcCountryID As New DataGridTextBoxColumn           'CountryID
            Dim gcCompanyID As New DataGridTextBoxColumn           'CompanyID
            Dim gcCommunicationID As New DataGridTextBoxColumn     'CommunicationID
            Dim gcPaymentID As New DataGridTextBoxColumn           'PaymentID
            Dim gcCompanyNameBranch As New DataGridTextBoxColumn   'CompanyNameBranch
            Dim gcCompanyCode As New DataGridTextBoxColumn         'CompanyCode
            Dim gcCompanyName As New DataGridTextBoxColumn         'CompanyName
            Dim gcCompanyBranch As New DataGridTextBoxColumn       'CompanyBranch
            Dim gcRegistrationNo As New DataGridTextBoxColumn      'RegistrationNo
            Dim gcCurrencyName As New DataGridTextBoxColumn        'CurrencyName
            Dim gcCustomerNote As New DataGridTextBoxColumn        'CustomerNote
            Dim gcPlace As New DataGridTextBoxColumn               'Place
            Dim gcPostalCode As New DataGridTextBoxColumn          'PostalCode
            Dim gcCityName As New DataGridTextBoxColumn            'CityName
            Dim gcStateName As New DataGridTextBoxColumn           'StateName
            Dim gcCountryName As New DataGridTextBoxColumn         'CountryName
            Dim gcPhoneNo As New DataGridTextBoxColumn             'PhoneNo
            Dim gcFaxNo As New DataGridTextBoxColumn               'FaxNo
            Dim gcEmail As New DataGridTextBoxColumn               'Email
            Dim gcHandPhone As New DataGridTextBoxColumn           'HandPhone
            Dim gcWebSite As New DataGridTextBoxColumn             'WebSite
            Dim gcCompanyNote As New DataGridTextBoxColumn         'CompanyNote
            Dim gcMailAddress As New DataGridTextBoxColumn         'MailAddress
            Dim gcAddressFormat As New DataGridTextBoxColumn       'AddressFormat
            Dim gcDisconCustomer As New DataGridBoolColumn         'DisconCustomer
            Dim gcDisconCompany As New DataGridBoolColumn          'DisconCompany


            ' Width 0 hides a column but keeps it in the style, so it keeps its index for
            ' TransferToVariable.
            With gcCustomerID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With


            With gcFieldID
                .MappingName = "FieldID"
                .HeaderText = "FieID"
                .Width = 0
            End With


            With gcCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            With gcCityID
                .MappingName = "CityID"
                .HeaderText = "CtyID"
                .Width = 0
            End With

            With gcStateID
                .MappingName = "StateID"
                .HeaderText = "StaID"
                .Width = 0
            End With

            With gcCountryID
                .MappingName = "CountryID"
                .HeaderText = "CouID"
                .Width = 0
            End With

            With gcCompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            With gcCommunicationID
                .MappingName = "CommunicationID"
                .HeaderText = "CmmID"
                .Width = 0
            End With

            With gcPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With

            With gcCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With

            With gcCompanyCode
                .MappingName = "CompanyCode"
                .HeaderText = "Code"
                .Width = 0
            End With

            With gcCompanyName
                .MappingName = "CompanyName"
                .HeaderText = "Company Name"
                .Width = 0
            End With

            With gcCompanyBranch
                .MappingName = "CompanyBranch"
                .HeaderText = "Branch / Division"
                .Width = 0
            End With

            With gcRegistrationNo
                .MappingName = "RegistrationNo"
                .HeaderText = "Reg. No"
                .Width = 0
            End With

            With gcCurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            With gcCustomerNote
                .MappingName = "CustomerNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            With gcPlace
                .MappingName = "Place"
                .HeaderText = "Place"
                .Width = 0
            End With

            With gcPostalCode
                .MappingName = "PostalCode"
                .HeaderText = "P.Code"
                .Width = 0
            End With

            With gcCityName
                .MappingName = "CityName"
                .HeaderText = "City"
                .Width = 0
            End With

            With gcStateName
                .MappingName = "StateName"
                .HeaderText = "State"
                .Width = 0
            End With

            With gcCountryName
                .MappingName = "CountryName"
                .HeaderText = "Country"
                .Width = 0
            End With

            With gcPhoneNo
                .MappingName = "PhoneNo"
                .HeaderText = "Tel No"
                .Width = 0
            End With

            With gcFaxNo
                .MappingName = "FaxNo"
                .HeaderText = "Fax No"
                .Width = 0
            End With

            With gcEmail
                .MappingName = "Email"
                .HeaderText = "Email"
                .Width = 0
            End With

            With gcHandPhone
                .MappingName = "HandPhone"
                .HeaderText = "Hand Phone"
                .Width = 0
            End With
            With gcWebSite
                .MappingName = "WebSite"
                .HeaderText = "Web Site"
                .Width = 0
            End With

            With gcCompanyNote
                .MappingName = "CompanyNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            With gcMailAddress
                .MappingName = "MailAddress"
                .HeaderText = "Mailing Address"
                .Width = 0
            End With

            With gcAddressFormat
                .MappingName = "AddressFormat"
                .HeaderText = "Fmt"
                .Width = 0
            End With


            ' DataGridBoolColumn shows the flag as a check box instead of text.
            With gcDisconCustomer
                .MappingName = "DisconCustomer"
                .HeaderText = "Discon"
                .Width = 0
            End With

            With gcDisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "Discon"
                .Width = 0
            End With


            'add column style to datagrid table style
            With dgTableStyle.GridColumnStyles
                ' Each branch gives CompanyName a fixed 240 and shares the width that is left by
                ' fixed fractions. The Double result is rounded to a whole width on assignment.
                Select Case _ShowColumn
                    Case eGridStyle.Particular_Auto
                        gcCompanyName.Width = 240

                        ' 40 * 7 is 280, the 240 given to CompanyName plus 40 for DisconCustomer;
                        ' the rest is split into five equal shares. With Width 817: (817 - 57 -
                        ' 280) * 0.2 = 96 per column, and 240 + 5 * 96 + 40 = 760 fills the 817 -
                        ' 57 available.
                        gcCompanyBranch.Width = (Width - iRowHeaderWidth - (40 * 7)) * 0.2
                        gcCompanyCode.Width = (Width - iRowHeaderWidth - (40 * 7)) * 0.2
                        gcRegistrationNo.Width = (Width - iRowHeaderWidth - (40 * 7)) * 0.2
                        gcCurrencyName.Width = (Width - iRowHeaderWidth - (40 * 7)) * 0.2
                        gcCustomerNote.Width = (Width - iRowHeaderWidth - (40 * 7)) * 0.2

                        With gcDisconCustomer
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    Case eGridStyle.Location_Auto
                        gcCompanyName.Width = 240

                        ' The shares 0.3, 0.1 and three of 0.2 add up to 1. With Width 817, 520 is
                        ' left after 57 and 240, giving Place 156, PostalCode 52 and 104 each for
                        ' City, State and Country.
                        gcPlace.Width = (Width - iRowHeaderWidth - 240) * 0.3
                        gcPostalCode.Width = (Width - iRowHeaderWidth - 240) * 0.1
                        gcCityName.Width = (Width - iRowHeaderWidth - 240) * 0.2
                        gcStateName.Width = (Width - iRowHeaderWidth - 240) * 0.2
                        gcCountryName.Width = (Width - iRowHeaderWidth - 240) * 0.2

                    Case eGridStyle.Contact_Auto
                        gcCompanyName.Width = 240

                        ' The shares 0.25, 0.15, 0.25, 0.15 and 0.2 add up to 1. With Width 817
                        ' they give 130, 78, 130, 78 and 104 of the 520 left.
                        gcPhoneNo.Width = (Width - iRowHeaderWidth - 240) * 0.25
                        gcFaxNo.Width = (Width - iRowHeaderWidth - 240) * 0.15
                        gcEmail.Width = (Width - iRowHeaderWidth - 240) * 0.25
                        gcHandPhone.Width = (Width - iRowHeaderWidth - 240) * 0.15
                        gcWebSite.Width = (Width - iRowHeaderWidth - 240) * 0.2

                End Select


                ' This Add order defines the cell indexes read by sbrTransferToVariable, so the
                ' two must be kept in step.
                .Add(gcCustomerID)
                .Add(gcFieldID)
                .Add(gcCurrencyID)
                .Add(gcCityID)
                .Add(gcStateID)
                .Add(gcCountryID)
                .Add(gcCompanyID)
                .Add(gcCommunicationID)
                .Add(gcPaymentID)
                .Add(gcCompanyNameBranch)
                .Add(gcCompanyName)
                .Add(gcCompanyBranch)
                .Add(gcCompanyCode)
                .Add(gcRegistrationNo)
                .Add(gcCurrencyName)
                .Add(gcPlace)
                .Add(gcPostalCode)
                .Add(gcCityName)
                .Add(gcStateName)
                .Add(gcCountryName)
                .Add(gcPhoneNo)
                .Add(gcFaxNo)
                .Add(gcEmail)
                .Add(gcHandPhone)
                .Add(gcWebSite)
                .Add(gcCustomerNote)
                .Add(gcCompanyNote)
                .Add(gcMailAddress)
                .Add(gcAddressFormat)
                .Add(gcDisconCustomer)
                .Add(gcDisconCompany)
            End With

            ' TableStyles was cleared at the start of the setter, so only this style is present
            ' afterwards.
            TableStyles.Add(dgTableStyle)

        End Set

    End Property

End Class
