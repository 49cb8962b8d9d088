' Loads organization rows from the vOrganization_Communication view into a dataset, shows them in
' this grid through a DataView, and copies the selected row into public fields for other code to
' read. FindByOrganizationID, FindByDisconOrganization and SortBy only build SQL fragments, and
' these take effect when LoadOrganization runs the query. The ViewBy properties instead filter the
' rows already loaded, at once, through the DataView's RowFilter. ShowColumn builds the column
' layout, and its column order is the index scheme TransferToVariable reads by, so the style
' should be in place before rows are read back.
Imports System.Data.SqlClient

Public Class OrganizationGrid

    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' iRowCount is the number of rows fetched by the last fill, before any ViewBy filter.
    ''' iRowIndex is the grid row last read by sbrTransferToVariable, and is -1 when there was no
    ''' current row.
    ''' </summary>
    Private iRowCount, iRowIndex As Integer
    ''' <summary>
    ''' Reads True except while LoadOrganization is filling the grid, and is exposed through
    ''' NotLoadDataSet.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
    ''' <summary>
    ''' Replaced by a new view on every fill, so any RowFilter set on the old view does not carry
    ''' over to the reloaded rows.
    ''' </summary>
    Private dvOrganization As New DataView
    ''' <summary>
    ''' One dataset is reused across loads: it is cleared and refilled into the same table name, and
    ''' the DataSet property hands out this same instance.
    ''' </summary>
    Private dsOrganization As New DataSet
    ''' <summary>
    ''' Width allowed for the grid's row header when the auto layouts share out the remaining width
    ''' among their columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

#Region " Public Enumeration "

    ''' <summary>
    ''' Each member maps to one ORDER BY fragment in the SortBy setter.
    ''' </summary>
    Public Enum eSortOrder
        OrganizationID
        OrganizationID_DESC
        CompanyCode
        CompanyCode_DESC
        CompanyName
        CompanyName_DESC
    End Enum

    ''' <summary>
    ''' None means no condition on DisconOrganization; Yes and No select 1 and 0.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' Picks which columns ShowColumn widens; all other columns stay at width 0.
    ''' </summary>
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto
    End Enum

#End Region

#Region " Public Variable "

    ''' <summary>
    ''' The public fields below are written only by sbrTransferToVariable, either from the current
    ''' row or reset to defaults when there is none.
    ''' </summary>
    Public piOrganizationID As Integer
    Public piFieldID, piCityID, piStateID, piCountryID, piAddressFormat As Integer, psCompanyCode, psCompanyName, psCompanyBranch, psRegistrationNo As String
    Public ptPlace, psPostalCode, psCityName, psStateName, psCountryName As String
    Public psPhoneNo, psFaxNo, psEmail, psHandPhone, psWebSite As String
    Public ptOrganizationNote, ptCompanyNote, ptMailAddress, ptLocationContact As String
    Public pbDisconOrganization, pbDisconCompany As Boolean
    Public piCompanyID, piCommunicationID As Integer
    Public pgLogo, pgArtisticName, pgAccreditor, pgCertificationBody, pgTradeMark As Byte()
    Public piCurrencyID, piLogoWidth, piLogoHeight As Integer, piArtisticNameWidth, piArtisticNameHeight As Integer, piAccreditorWidth, piAccreditorHeight As Integer, piCertificationBodyWidth, piCertificationBodyHeight As Integer, piTradeMarkWidth, piTradeMarkHeight As Integer

#End Region

#Region " Private Variable "

    ''' <summary>
    ''' fsFindOrganizationID and fsFindDisconOrganization are joined in this order into the SQL
    ''' WHERE clause. The second one starts with " AND ", so it needs the first one in front of it.
    ''' </summary>
    Private fsFindOrganizationID As String
    Private fsFindDisconOrganization As String
    ''' <summary>
    ''' The vs fragments are joined into the DataView RowFilter. The FieldID part always comes first
    ''' and is never empty, because each of the others begins with " AND " or is empty.
    ''' </summary>
    Private vsFilterFieldID As String
    Private vsFilterCountryID, vsFilterStateID, vsFilterCompanyNameBranch As String
    ''' <summary>
    ''' ORDER BY fragment used by the next fill. SortBy sets it.
    ''' </summary>
    Private osSortOrganization As String
    Private _SortBy As eSortOrder
    Private GridStyle As String
    Private csColumn As String
    Private _ShowColumn As eGridStyle

#End Region

    ''' <summary>
    ''' Sets defaults so the first load, without any Find or SortBy call, returns every organization
    ''' with ID above 0 ordered by ID, and so the row filter starts as a condition that every
    ''' non-negative FieldID meets.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Same condition that FindByOrganizationID gives for a value of 0.
        fsFindOrganizationID = " OrganizationID >0 "
        osSortOrganization = " OrganizationID "
        vsFilterFieldID = "FieldID >=0 "
    End Sub

#Region " Private Sub "

    ''' <summary>
    ''' Runs the SQL query and rebinds the grid to a fresh view of the results. Errors are shown in
    ''' a message box and not rethrown, so callers carry on with whatever rows the dataset holds.
    ''' </summary>
    Private Sub sbrFillOrganizationGrid()

        ' Three login modes: an empty user ID uses Windows integrated security, a local-admin flag
        ' uses the sa account with its own password, and any other case uses the stored user ID
        ' and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        Dim aSqlString As String
        Dim aSqlConnect As New SqlConnection(sEagleControlString)
        Dim aSqlDataAdapter As SqlDataAdapter

        Try
            ' fsFindDisconOrganization is Nothing until its setter runs, and VB concatenation
            ' treats Nothing as an empty string. For example, ID 5, DisconOrganization No and
            ' CompanyName_DESC give "SELECT * FROM vOrganization_Communication WHERE
            ' OrganizationID = 5  AND DisconOrganization = 0  ORDER BY  CompanyName DESC ".
            aSqlString = "SELECT * FROM vOrganization_Communication WHERE " & fsFindOrganizationID & fsFindDisconOrganization & " ORDER BY " & osSortOrganization
            aSqlDataAdapter = New SqlDataAdapter(aSqlString, aSqlConnect)
            ' The grid is unbound before the dataset is cleared, so it does not react to the table
            ' being emptied and then refilled row by row.
            Me.DataSource = Nothing
            dsOrganization.Clear()
            ' Fill opens and closes the connection itself. The table name must match the
            ' MappingName set in ShowColumn, or the table style will not apply.
            aSqlDataAdapter.Fill(dsOrganization, "dtOrganization_Communication")
            iRowCount = dsOrganization.Tables("dtOrganization_Communication").Rows.Count
            ' The new view starts with no RowFilter, so the rows are unfiltered until one of the
            ' ViewBy setters runs again.
            dvOrganization = New DataView(dsOrganization.Tables("dtOrganization_Communication"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvOrganization.AllowNew = False
            Me.DataSource = dvOrganization

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on both success and failure, and closing a connection that is not open does no
            ' harm.
            aSqlConnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the public fields, or resets them when there is no usable
    ''' row. Both reset branches give the same values: -1 for the organization and currency IDs, 0
    ''' for the other numbers, empty strings, False, and Nothing for the images.
    ''' </summary>
    Private Sub sbrTransferToVariable()

        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no current row, for example after loading an
        ' empty result.
        If iRowIndex >= 0 Then
            ' Only the first cell is tested for DBNull. The other cells are assigned directly, so
            ' the view is expected to supply a value in each of them.
            If IsDBNull(Me.Item(iRowIndex, 0)) = False Then

                ' Every grid style takes this one branch, because ShowColumn adds the columns in
                ' the same order whatever style is chosen.
                Select Case _ShowColumn
                    Case Else
                        ' Item(row, column) indexes the grid's column styles in the order
                        ' ShowColumn adds them, including width-0 columns. If that Add order
                        ' changes, every index here must change with it.
                        piOrganizationID = Me.Item(iRowIndex, 0)
                        piCurrencyID = Me.Item(iRowIndex, 1)
                        piFieldID = Me.Item(iRowIndex, 2)
                        piCityID = Me.Item(iRowIndex, 3)
                        piStateID = Me.Item(iRowIndex, 4)
                        piCountryID = Me.Item(iRowIndex, 5)
                        piCompanyID = Me.Item(iRowIndex, 6)
                        piCommunicationID = Me.Item(iRowIndex, 7)
                        psCompanyName = Me.Item(iRowIndex, 8)
                        psCompanyBranch = Me.Item(iRowIndex, 9)
                        psCompanyCode = Me.Item(iRowIndex, 10)
                        psRegistrationNo = Me.Item(iRowIndex, 11)
                        ' Index 12 is the CurrencyName column, which has no public field, so the
                        ' numbering jumps from 11 to 13.
                        ptPlace = Me.Item(iRowIndex, 13)
                        psPostalCode = Me.Item(iRowIndex, 14)
                        psCityName = Me.Item(iRowIndex, 15)
                        psStateName = Me.Item(iRowIndex, 16)
                        psCountryName = Me.Item(iRowIndex, 17)
                        psPhoneNo = Me.Item(iRowIndex, 18)
                        psHandPhone = Me.Item(iRowIndex, 19)
                        psFaxNo = Me.Item(iRowIndex, 20)
                        psEmail = Me.Item(iRowIndex, 21)
                        psWebSite = Me.Item(iRowIndex, 22)
                        ptOrganizationNote = Me.Item(iRowIndex, 23)
                        ptCompanyNote = Me.Item(iRowIndex, 24)
                        ptMailAddress = Me.Item(iRowIndex, 25)
                        piAddressFormat = Me.Item(iRowIndex, 26)
                        ptLocationContact = Me.Item(iRowIndex, 27)
                        pbDisconOrganization = Me.Item(iRowIndex, 28)
                        pbDisconCompany = Me.Item(iRowIndex, 29)
                        pgLogo = Me.Item(iRowIndex, 30)
                        pgArtisticName = Me.Item(iRowIndex, 31)
                        pgAccreditor = Me.Item(iRowIndex, 32)
                        pgCertificationBody = Me.Item(iRowIndex, 33)
                        pgTradeMark = Me.Item(iRowIndex, 34)
                        piLogoWidth = Me.Item(iRowIndex, 35)
                        piLogoHeight = Me.Item(iRowIndex, 36)
                        piArtisticNameWidth = Me.Item(iRowIndex, 37)
                        piArtisticNameHeight = Me.Item(iRowIndex, 38)
                        piAccreditorWidth = Me.Item(iRowIndex, 39)
                        piAccreditorHeight = Me.Item(iRowIndex, 40)
                        piCertificationBodyWidth = Me.Item(iRowIndex, 41)
                        piCertificationBodyHeight = Me.Item(iRowIndex, 42)
                        piTradeMarkWidth = Me.Item(iRowIndex, 43)
                        piTradeMarkHeight = Me.Item(iRowIndex, 44)

                End Select
            Else
                ' The first cell is DBNull, so the row has no organization key and the fields fall
                ' back to the same defaults as when there is no row.
                piOrganizationID = -1
                piCurrencyID = -1
                piFieldID = 0
                piCityID = 0
                piStateID = 0
                piCountryID = 0
                piCompanyID = 0
                piCommunicationID = 0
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
                psHandPhone = ""
                psFaxNo = ""
                psEmail = ""
                psWebSite = ""
                ptOrganizationNote = ""
                ptCompanyNote = ""
                ptMailAddress = ""
                piAddressFormat = 0
                ptLocationContact = ""
                pbDisconOrganization = False
                pbDisconCompany = False
                pgLogo = Nothing
                pgArtisticName = Nothing
                pgAccreditor = Nothing
                pgCertificationBody = Nothing
                pgTradeMark = Nothing
                piLogoWidth = 0
                piLogoHeight = 0
                piArtisticNameWidth = 0
                piArtisticNameHeight = 0
                piAccreditorWidth = 0
                piAccreditorHeight = 0
                piCertificationBodyWidth = 0
                piCertificationBodyHeight = 0
                piTradeMarkWidth = 0
                piTradeMarkHeight = 0
            End If
        Else
            piOrganizationID = -1
            piCurrencyID = -1
            piFieldID = 0
            piCityID = 0
            piStateID = 0
            piCountryID = 0
            piCompanyID = 0
            piCommunicationID = 0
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
            psHandPhone = ""
            psFaxNo = ""
            psEmail = ""
            psWebSite = ""
            ptOrganizationNote = ""
            ptCompanyNote = ""
            ptMailAddress = ""
            piAddressFormat = 0
            ptLocationContact = ""
            pbDisconOrganization = False
            pbDisconCompany = False
            pgLogo = Nothing
            pgArtisticName = Nothing
            pgAccreditor = Nothing
            pgCertificationBody = Nothing
            pgTradeMark = Nothing
            piLogoWidth = 0
            piLogoHeight = 0
            piArtisticNameWidth = 0
            piArtisticNameHeight = 0
            piAccreditorWidth = 0
            piAccreditorHeight = 0
            piCertificationBodyWidth = 0
            piCertificationBodyHeight = 0
            piTradeMarkWidth = 0
            piTradeMarkHeight = 0
        End If
    End Sub

    ''' <summary>
    ''' Applies the four ViewBy fragments to the loaded view without querying the database again.
    ''' For example, FieldID 3 and CountryID 7 give "FieldID = 3 AND CountryID = 7".
    ''' </summary>
    Private Sub sbrViewOrganization()
        ' Skips the rebind when the filter is unchanged and the grid is already showing this view.
        ' A freshly filled view has no filter, so the first ViewBy call after a load always
        ' applies it.
        If dvOrganization.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterStateID & vsFilterCompanyNameBranch AndAlso Me.DataSource Is dvOrganization Then Exit Sub
        ' Unbinding first lets the grid rebind once to the filtered rows rather than follow each
        ' change to the view.
        Me.DataSource = Nothing
        dvOrganization.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterStateID & vsFilterCompanyNameBranch
        Me.DataSource = dvOrganization
    End Sub

#End Region

#Region " Event Call "

    ' 01-02
    Public Sub LoadOrganization()
        ' NotLoadDataSet reads False only during the fill. It is set back to True afterwards even
        ' when the query fails, because sbrFillOrganizationGrid catches its own exceptions.
        _NotLoadDataSet = False
        sbrFillOrganizationGrid()
        _NotLoadDataSet = True
    End Sub

    ' 02-02
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#End Region

#Region " Read Only "

    ''' <summary>
    ''' Count from the last fill, before any ViewBy filter, not the number of rows currently
    ''' visible.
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
    ''' Returns the live dataset, which the next load clears and refills.
    ''' </summary>
    ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsOrganization
        End Get
    End Property

    ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

#End Region

#Region " Write Only "
    ''' <summary>
    ''' eDesign.No clears the flag, and any other value sets it.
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

    ''' <summary>
    ''' Only builds the WHERE fragment, and LoadOrganization must run afterwards to requery. The
    ''' values 0, -2 and -3 are codes for ID &gt; 0, ID = 0 and ID &gt;= 0.
    ''' </summary>
    WriteOnly Property FindByOrganizationID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindOrganizationID = " OrganizationID > 0 "
                Case -2
                    fsFindOrganizationID = " OrganizationID = 0 "
                Case -3
                    fsFindOrganizationID = " OrganizationID >= 0 "
                Case Else
                    ' Any other value, including other negative numbers, becomes an equality test.
                    ' For example, 12 gives " OrganizationID = 12".
                    fsFindOrganizationID = " OrganizationID = " & CStr(Value)
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Like FindByOrganizationID, this only stages a fragment for the next load.
    ''' </summary>
    WriteOnly Property FindByDisconOrganization() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindDisconOrganization = " AND DisconOrganization = 0 "
                Case eBoolean.Yes
                    fsFindDisconOrganization = " AND DisconOrganization = 1 "
                Case Else
                    ' None, or any value outside the enum, drops the condition so both states are
                    ' returned.
                    fsFindDisconOrganization = ""
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Zero or a negative value removes the field restriction but keeps a leading condition that
    ''' every non-negative FieldID meets, so the other fragments can still begin with " AND ".
    ''' </summary>
    WriteOnly Property ViewByFieldID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterFieldID = "FieldID = " & Value.ToString
            Else
                vsFilterFieldID = "FieldID >=0 "
            End If
            sbrViewOrganization()
        End Set
    End Property

    ''' <summary>
    ''' The country and state setters share one rule: a value of 0 or less removes their condition,
    ''' and any positive ID adds an equality test. Each setter refilters at once.
    ''' </summary>
    WriteOnly Property ViewByCountryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                vsFilterCountryID = ""
            End If
            sbrViewOrganization()
        End Set
    End Property

    WriteOnly Property ViewByStateID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterStateID = " AND StateID = " & Value.ToString
            Else
                vsFilterStateID = ""
            End If
            sbrViewOrganization()
        End Set
    End Property

    ''' <summary>
    ''' Filters the loaded rows by a substring of CompanyNameBranch. An empty string or Nothing
    ''' removes the filter, because VB compares Nothing equal to "".
    ''' </summary>
    WriteOnly Property ViewByCompanyNameBranch() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Brackets, asterisks and percent signs are each wrapped in brackets so that LIKE
                ' treats them literally, and single quotes are doubled for the string literal. For
                ' example, A*B's becomes LIKE '%A[*]B''s%'.
                vsFilterCompanyNameBranch = " AND CompanyNameBranch LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterCompanyNameBranch = ""
            End If
            sbrViewOrganization()
        End Set
    End Property

#End Region

#Region " Read Write "
    ''' <summary>
    ''' The value is stored and mapped to an ORDER BY fragment that only the next LoadOrganization
    ''' uses. A value outside the enum leaves the previous fragment in place.
    ''' </summary>
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.OrganizationID
                    osSortOrganization = " OrganizationID "
                Case eSortOrder.OrganizationID_DESC
                    osSortOrganization = " OrganizationID DESC "
                Case eSortOrder.CompanyCode
                    osSortOrganization = " CompanyCode "
                Case eSortOrder.CompanyCode_DESC
                    osSortOrganization = " CompanyCode DESC "
                Case eSortOrder.CompanyName
                    osSortOrganization = " CompanyName "
                Case eSortOrder.CompanyName_DESC
                    osSortOrganization = " CompanyName DESC "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the grid's whole column layout each time it is set. Widths come from the control's
    ''' width at that moment and are not recalculated here when the control is resized.
    ''' </summary>
    Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            ' Clearing first keeps only one style mapped to the table, so the new layout replaces
            ' the old one.
            Me.TableStyles.Clear()

            Dim myTableStyle As New DataGridTableStyle
            With myTableStyle
                ' Must equal the table name used in Fill, or the grid ignores this style.
                .MappingName = "dtOrganization_Communication"
                .AlternatingBackColor = System.Drawing.Color.WhiteSmoke
            End With

            Dim cText_OrganizationID As New DataGridTextBoxColumn
            With cText_OrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                ' Each column is created at width 0, which hides it while keeping its index in
                ' Item. The chosen style then widens only the columns it shows.
                .Width = 0
            End With

            Dim cText_CurrencyID As New DataGridTextBoxColumn
            With cText_CurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            Dim cText_FieldID As New DataGridTextBoxColumn
            With cText_FieldID
                .MappingName = "FieldID"
                .HeaderText = "FieID"
                .Width = 0
            End With

            Dim cText_CityID As New DataGridTextBoxColumn
            With cText_CityID
                .MappingName = "CityID"
                .HeaderText = "CtyID"
                .Width = 0
            End With

            Dim cText_StateID As New DataGridTextBoxColumn
            With cText_StateID
                .MappingName = "StateID"
                .HeaderText = "StaID"
                .Width = 0
            End With

            Dim cText_CountryID As New DataGridTextBoxColumn
            With cText_CountryID
                .MappingName = "CountryID"
                .HeaderText = "CouID"
                .Width = 0
            End With

            Dim cText_CompanyID As New DataGridTextBoxColumn
            With cText_CompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            Dim cText_CommunicationID As New DataGridTextBoxColumn
            With cText_CommunicationID
                .MappingName = "CommunicationID"
                .HeaderText = "CmmID"
                .Width = 0
            End With

            Dim cText_CompanyCode As New DataGridTextBoxColumn
            With cText_CompanyCode
                .MappingName = "CompanyCode"
                .HeaderText = "Code"
                .Width = 0
            End With

            Dim cText_CompanyName As New DataGridTextBoxColumn
            With cText_CompanyName
                .MappingName = "CompanyName"
                .HeaderText = "Company Name"
                .Width = 0
            End With

            Dim cText_CompanyBranch As New DataGridTextBoxColumn
            With cText_CompanyBranch
                .MappingName = "CompanyBranch"
                .HeaderText = "Branch / Division"
                .Width = 0
            End With

            Dim cText_RegistrationNo As New DataGridTextBoxColumn
            With cText_RegistrationNo
                .MappingName = "RegistrationNo"
                .HeaderText = "Reg. No"
                .Width = 0
            End With

            Dim cText_CurrencyName As New DataGridTextBoxColumn
            With cText_CurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            Dim cText_OrganizationNote As New DataGridTextBoxColumn
            With cText_OrganizationNote
                .MappingName = "OrganizationNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            '--- Contact ---'
            Dim cText_LocationContact As New DataGridTextBoxColumn
            With cText_LocationContact
                .MappingName = "LocationContact"
                .HeaderText = "Location Contact"
                .Width = 0
            End With

            '--- Location ---'
            Dim cText_Place As New DataGridTextBoxColumn
            With cText_Place
                .MappingName = "Place"
                .HeaderText = "Place"
                .Width = 0
            End With

            Dim cText_PostalCode As New DataGridTextBoxColumn
            With cText_PostalCode
                .MappingName = "PostalCode"
                .HeaderText = "P.Code"
                .Width = 0
            End With

            Dim cText_CityName As New DataGridTextBoxColumn
            With cText_CityName
                .MappingName = "CityName"
                .HeaderText = "City"
                .Width = 0
            End With

            Dim cText_StateName As New DataGridTextBoxColumn
            With cText_StateName
                .MappingName = "StateName"
                .HeaderText = "State"
                .Width = 0
            End With

            Dim cText_CountryName As New DataGridTextBoxColumn
            With cText_CountryName
                .MappingName = "CountryName"
                .HeaderText = "Country"
                .Width = 0
            End With

            Dim cText_PhoneNo As New DataGridTextBoxColumn
            With cText_PhoneNo
                .MappingName = "PhoneNo"
                .HeaderText = "Tel No"
                .Width = 0
            End With

            Dim cText_FaxNo As New DataGridTextBoxColumn
            With cText_FaxNo
                .MappingName = "FaxNo"
                .HeaderText = "Fax No"
                .Width = 0
            End With

            Dim cText_Email As New DataGridTextBoxColumn
            With cText_Email
                .MappingName = "Email"
                .HeaderText = "Email"
                .Width = 0
            End With

            Dim cText_HandPhone As New DataGridTextBoxColumn
            With cText_HandPhone
                .MappingName = "HandPhone"
                .HeaderText = "Hand Phone"
                .Width = 0
            End With

            Dim cText_WebSite As New DataGridTextBoxColumn
            With cText_WebSite
                .MappingName = "WebSite"
                .HeaderText = "Web Site"
                .Width = 0
            End With

            '--- Communication ---'
            Dim cText_CompanyNote As New DataGridTextBoxColumn
            With cText_CompanyNote
                .MappingName = "CompanyNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            Dim cText_MailAddress As New DataGridTextBoxColumn
            With cText_MailAddress
                .MappingName = "MailAddress"
                .HeaderText = "Mailing Address"
                .Width = 0
            End With

            Dim cText_AddressFormat As New DataGridTextBoxColumn
            With cText_AddressFormat
                .MappingName = "AddressFormat"
                .HeaderText = "Fmt"
                .Width = 0
            End With

            Dim CBool_DisconOrganization As New DataGridBoolColumn
            With CBool_DisconOrganization
                .MappingName = "DisconOrganization"
                .HeaderText = "Discon"
                .Width = 0
            End With

            Dim CBool_DisconCompany As New DataGridBoolColumn
            With CBool_DisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "Discon"
                .Width = 0
            End With

            '--- Logo ---'
            Dim cText_Logo As New DataGridTextBoxColumn
            With cText_Logo
                .MappingName = "Logo"
                .HeaderText = "Logo"
                .Width = 0
            End With

            Dim cText_ArtisticName As New DataGridTextBoxColumn
            With cText_ArtisticName
                .MappingName = "ArtisticName"
                .HeaderText = "Artistic Name"
                .Width = 0
            End With

            Dim cText_Accreditor As New DataGridTextBoxColumn
            With cText_Accreditor
                .MappingName = "Accreditor"
                .HeaderText = "Accreditor"
                .Width = 0
            End With

            Dim cText_CertificationBody As New DataGridTextBoxColumn
            With cText_CertificationBody
                .MappingName = "CertificationBody"
                .HeaderText = "Certification Body"
                .Width = 0
            End With

            Dim cText_TradeMark As New DataGridTextBoxColumn
            With cText_TradeMark
                .MappingName = "TradeMark"
                .HeaderText = "Trade Mark"
                .Width = 0
            End With

            Dim cText_LogoWidth As New DataGridTextBoxColumn
            With cText_LogoWidth
                .MappingName = "LogoWidth"
                .HeaderText = "LogoW"
                .Width = 0
            End With

            Dim cText_LogoHeight As New DataGridTextBoxColumn
            With cText_LogoHeight
                .MappingName = "LogoHeight"
                .HeaderText = "LogoH"
                .Width = 0
            End With

            Dim cText_ArtisticNameWidth As New DataGridTextBoxColumn
            With cText_ArtisticNameWidth
                .MappingName = "ArtisticNameWidth"
                .HeaderText = "ArtisticNameW"
                .Width = 0
            End With

            Dim cText_ArtisticNameHeight As New DataGridTextBoxColumn
            With cText_ArtisticNameHeight
                .MappingName = "ArtisticNameHeight"
                .HeaderText = "ArtisticNameH"
                .Width = 0
            End With

            Dim cText_AccreditorWidth As New DataGridTextBoxColumn
            With cText_AccreditorWidth
                .MappingName = "AccreditorWidth"
                .HeaderText = "AccreditorW"
                .Width = 0
            End With

            Dim cText_AccreditorHeight As New DataGridTextBoxColumn
            With cText_AccreditorHeight
                .MappingName = "AccreditorHeight"
                .HeaderText = "AccreditorH"
                .Width = 0
            End With

            Dim cText_CertificationBodyWidth As New DataGridTextBoxColumn
            With cText_CertificationBodyWidth
                .MappingName = "CertificationBodyWidth"
                .HeaderText = "CertificationBodyW"
                .Width = 0
            End With

            Dim cText_CertificationBodyHeight As New DataGridTextBoxColumn
            With cText_CertificationBodyHeight
                .MappingName = "CertificationBodyHeight"
                .HeaderText = "CertificationBodyH"
                .Width = 0
            End With

            Dim cText_TradeMarkWidth As New DataGridTextBoxColumn
            With cText_TradeMarkWidth
                .MappingName = "TradeMarkWidth"
                .HeaderText = "TradeMarkW"
                .Width = 0
            End With

            Dim cText_TradeMarkHeight As New DataGridTextBoxColumn
            With cText_TradeMarkHeight
                .MappingName = "TradeMarkHeight"
                .HeaderText = "TradeMarkH"
                .Width = 0
            End With

            With myTableStyle.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.Particular_Auto
                        cText_CompanyName.Width = 240
                        ' Particular_Auto: 280 is the fixed 240 for CompanyName plus 40 for the
                        ' Discon column, and the fractions add up to 1. For example, width 857
                        ' leaves 857 - 57 - 280 = 520, so each 0.15 column gets 78 and the note
                        ' gets 208.
                        cText_CompanyBranch.Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                        cText_CompanyCode.Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                        cText_RegistrationNo.Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                        cText_CurrencyName.Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                        cText_OrganizationNote.Width = (Me.Width - iRowHeaderWidth - 280) * 0.4
                        CBool_DisconOrganization.Width = 40
                        CBool_DisconOrganization.Alignment = System.Windows.Forms.HorizontalAlignment.Center

                    Case eGridStyle.Location_Auto
                        cText_CompanyName.Width = 240
                        ' Location_Auto: only CompanyName has a fixed width, so 240 is subtracted
                        ' and the fractions 0.3, 0.1, 0.2, 0.2 and 0.2 add up to 1. For example,
                        ' width 857 leaves 560, giving Place 168, PostalCode 56 and 112 for each
                        ' of City, State and Country.
                        cText_Place.Width = (Me.Width - iRowHeaderWidth - 240) * 0.3
                        cText_PostalCode.Width = (Me.Width - iRowHeaderWidth - 240) * 0.1
                        cText_CityName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        cText_StateName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        cText_CountryName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2

                    Case eGridStyle.Contact_Auto
                        cText_CompanyName.Width = 240
                        ' Contact_Auto shares the same 240-less remainder, with fractions 0.25,
                        ' 0.15, 0.25, 0.15 and 0.2. The Double results are converted to Integer
                        ' widths by rounding.
                        cText_PhoneNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        cText_FaxNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        cText_Email.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        cText_HandPhone.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        cText_WebSite.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2

                End Select

                ' This Add order fixes the column indices that sbrTransferToVariable reads, from 0
                ' for OrganizationID up to 44 for TradeMarkHeight. Note that HandPhone comes
                ' before FaxNo here, unlike the declaration order.
                .Add(cText_OrganizationID)
                .Add(cText_CurrencyID)
                .Add(cText_FieldID)
                .Add(cText_CityID)
                .Add(cText_StateID)
                .Add(cText_CountryID)
                .Add(cText_CompanyID)
                .Add(cText_CommunicationID)
                .Add(cText_CompanyName)
                .Add(cText_CompanyBranch)
                .Add(cText_CompanyCode)
                .Add(cText_RegistrationNo)
                .Add(cText_CurrencyName)
                .Add(cText_Place)
                .Add(cText_PostalCode)
                .Add(cText_CityName)
                .Add(cText_StateName)
                .Add(cText_CountryName)
                .Add(cText_PhoneNo)
                .Add(cText_HandPhone)
                .Add(cText_FaxNo)
                .Add(cText_Email)
                .Add(cText_WebSite)
                .Add(cText_OrganizationNote)
                .Add(cText_CompanyNote)
                .Add(cText_MailAddress)
                .Add(cText_AddressFormat)
                .Add(cText_LocationContact)
                .Add(CBool_DisconOrganization)
                .Add(CBool_DisconCompany)
                .Add(cText_Logo)
                .Add(cText_ArtisticName)
                .Add(cText_Accreditor)
                .Add(cText_CertificationBody)
                .Add(cText_TradeMark)
                .Add(cText_LogoWidth)
                .Add(cText_LogoHeight)
                .Add(cText_ArtisticNameWidth)
                .Add(cText_ArtisticNameHeight)
                .Add(cText_AccreditorWidth)
                .Add(cText_AccreditorHeight)
                .Add(cText_CertificationBodyWidth)
                .Add(cText_CertificationBodyHeight)
                .Add(cText_TradeMarkWidth)
                .Add(cText_TradeMarkHeight)
            End With

            ' The style takes effect once it is in TableStyles and the bound table's name matches
            ' its MappingName.
            Me.TableStyles.Add(myTableStyle)
        End Set
    End Property
#End Region


End Class
