Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Supplier list grid. FindBy and SortBy properties shape the SQL query run by LoadSupplier.
''' ViewBy properties filter the loaded rows at once. ShowColumn picks which columns have width,
''' and TransferToVariable copies the current row into the public fields.
''' </summary>
Public Class SupplierGrid

#Region "DeclareVariable"

    ''' <summary>
    ''' Set to 0 before each Fill and to the table's row count after it, so a Fill that throws
    ''' leaves RowCount at 0. It counts every fetched row; ViewBy filters do not change it.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Written only by sbrTransferToVariable, so RowIndex reports the current row at the last
    ''' TransferToVariable call, not the grid's live position.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' True except while LoadSupplier is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    ''' <summary>
    ''' Rebuilt from the mdiBusinessSuite2 settings on every fill, so changed login settings take
    ''' effect at the next LoadSupplier.
    ''' </summary>
    Private sEagleControlString As String

    ''' <summary>
    ''' Replaced by a new DataView on each fill, so it never carries a RowFilter over from an
    ''' earlier load.
    ''' </summary>
    Private dvSupplier As New DataView
    ''' <summary>
    ''' One DataSet lives as long as the control. Its table "dtSupplier_Communication" is created by
    ''' the first Fill and cleared before later ones, and the name must equal the table style's
    ''' MappingName.
    ''' </summary>
    Private dsSupplier As New DataSet

    ''' <summary>
    ''' Subtracted from Me.Width in ShowColumn so that the automatic widths share only the area
    ''' right of the row header.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    '===================
    'TRANSFERTOVARIABLE
    '===================
    Public piSupplierID As Integer
    ''' <summary>
    ''' These fields change only when TransferToVariable runs; between calls they keep the last
    ''' transferred row even after a reload or a row change.
    ''' </summary>
    Public piCompanyID As Integer
    Public piFieldID As Integer
    Public piCityID As Integer
    Public piStateID As Integer
    Public piCountryID As Integer
    Public piCommunicationID As Integer
    Public piCurrencyID As Integer
    Public piPaymentID As Integer
    Public psCompanyNameBranch As String
    Public psCompanyName As String
    Public psCompanyBranch As String
    Public psCompanyCode As String
    Public psRegistrationNo As String
    Public ptPlace As String
    Public psPostalCode As String
    Public psPhoneNo As String
    Public psFaxNo As String
    Public psEmail As String
    Public psHandPhone As String
    Public psWebSite As String
    Public ptCompanyNote As String
    Public ptSupplierNote As String
    Public ptMailAddress As String
    Public piAddressFormat As Integer
    Public pbDisconCompany As Boolean
    Public pbDisconSupplier As Boolean

    '==========
    'FIND BY - see FindBy
    '==========
    Private fsFindSupplierID As String
    ''' <summary>
    ''' Until its FindBy property is set this is Nothing, which VB concatenates as an empty string,
    ''' so the WHERE clause then holds only the SupplierID term.
    ''' </summary>
    Private fsFindORGANIZATION_ID As String
    Private fsFindDisconSupplier As String

    '==========
    'VIEW BY - see ViewBy
    '==========
    Private vsFilterFieldID As String
    ''' <summary>
    ''' Both start as Nothing and concatenate as empty. Each set value begins with " AND ", so it
    ''' needs vsFilterFieldID as the first term of the RowFilter.
    ''' </summary>
    Private vsFilterCountryID As String
    Private vsFilterCompanyNameBranch As String

    '==========
    'SORT BY
    '==========
    Private osSortSupplier As String
    ''' <summary>
    ''' Defaults to SupplierID (0), which matches the " SupplierID " ORDER BY set in New.
    ''' </summary>
    Private _SortBy As eSortOrder
    Public Enum eSortOrder
        SupplierID
        SupplierID_DESC
        CompanyNameBranch
        CompanyNameBranch_DESC
    End Enum

    '============
    'EAGLE Grid
    '============
    ''' <summary>
    ''' No table style exists until ShowColumn is set.
    ''' </summary>
    Private _ShowColumn As eGridStyle
    ''' <summary>
    ''' Each style gives width to a different set of columns. Every other column keeps width 0 and
    ''' stays hidden but bound, so column indexes are the same in all styles.
    ''' </summary>
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto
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
        fsFindSupplierID = " SupplierID > 0 "

        'SUPPORT CLASS SORT BY
        osSortSupplier = " SupplierID "

        'SUPPORT CLASS VIEW BY
        vsFilterFieldID = "FieldID >=0 "
    End Sub

#End Region

#Region "SupportProcedure"

    ''' <summary>
    ''' NotLoadDataSet reads False while the fill runs. sbrFillSupplierGrid catches errors raised in
    ''' its Try block, so a failed query still reaches the line that restores True.
    ''' </summary>
    Public Sub LoadSupplier()
        _NotLoadDataSet = False
        Call sbrFillSupplierGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Reads the grid's current row by column index into the public fields; call it after the
    ''' current row changes and after a load.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Rows returned by the last query, before any ViewBy filter.
    ''' </summary>
    ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ''' <summary>
    ''' An index into the rows as the grid shows them (filtered and sorted), or -1 when there was no
    ''' current row.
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
    ''' Builds the connection string, composes the query from the FindBy and SortBy fields, and
    ''' binds a fresh view of the result to the grid.
    ''' </summary>
    Private Sub sbrFillSupplierGrid()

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

        ' The connection is not opened here; SqlDataAdapter.Fill opens a closed connection and
        ' closes it again itself.
        sConnection = New SqlConnection(sEagleControlString)

        Try
            ' With the defaults, FindByORGANIZATION_ID = 3 and FindByDisconSupplier = No, this
            ' reads "... WHERE  SupplierID > 0  AND OrganizationID = 3 AND DisconSupplier = 0
            ' ORDER BY  SupplierID ". The 30 columns are in the same order that ShowColumn adds
            ' their styles.
            sSelectRelatedComponent = "SELECT DISTINCT SupplierID, CompanyID, FieldID, CityID, StateID, CountryID, CommunicationID, " & _
                                    "CurrencyID, PaymentID, CompanyNameBranch, CompanyName, CompanyBranch, " & _
                                    "CompanyCode, RegistrationNo, Place, PostalCode, CityName, StateName, " & _
                                    "CountryName, PhoneNo, FaxNo, Email, HandPhone, WebSite, CompanyNote, " & _
                                    "SupplierNote, MailAddress, AddressFormat, DisconCompany, DisconSupplier " & _
                                "FROM vSupplier_Communication " & _
                                "WHERE " & fsFindSupplierID & fsFindORGANIZATION_ID & fsFindDisconSupplier & _
                                " ORDER BY " & osSortSupplier

            sAdapter = New SqlDataAdapter(sSelectRelatedComponent, sConnection)
            ' Fill appends rows to an existing table, so the table is cleared first.
            Me.DataSource = Nothing
            dsSupplier.Clear()
            ' Reset before Fill so that a failing Fill leaves RowCount consistent with the cleared
            ' table.
            iRowCount = 0
            sAdapter.Fill(dsSupplier, "dtSupplier_Communication")
            iRowCount = dsSupplier.Tables("dtSupplier_Communication").Rows.Count
            ' A new view starts with no RowFilter. The stored ViewBy filters are applied again
            ' only when a ViewBy property is next set, because sbrViewSupplier then finds the
            ' view's filter differs.
            dvSupplier = New DataView(dsSupplier.Tables("dtSupplier_Communication"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvSupplier.AllowNew = False
            ' Rebinding here lets the table style apply, because the view's table carries the
            ' style's MappingName.
            Me.DataSource = dvSupplier

        Catch oError
            ' The error is shown and swallowed. If it came after the unbinding above, the grid
            ' stays unbound with RowCount 0.
            MsgBox(oError.Message)

        Finally
            sConnection.Close()
        End Try

    End Sub

#End Region

#Region "Transfer To Variable"

    Private Sub sbrTransferToVariable()
        ' Captured before the test, so RowIndex is -1 when no row is current, even though the
        ' fields are reset.
        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no current row; a DBNull in the first column
        ' counts the same. All public fields are then reset to 0, "" or False.
        If iRowIndex >= 0 AndAlso Not IsDBNull(Me.Item(iRowIndex, 0)) Then
            ' Column indexes follow the order in which ShowColumn adds the column styles.
            piSupplierID = Me.Item(iRowIndex, 0)
            piCompanyID = Me.Item(iRowIndex, 1)
            piFieldID = Me.Item(iRowIndex, 2)
            piCityID = Me.Item(iRowIndex, 3)
            piStateID = Me.Item(iRowIndex, 4)
            piCountryID = Me.Item(iRowIndex, 5)
            piCommunicationID = Me.Item(iRowIndex, 6)
            piCurrencyID = Me.Item(iRowIndex, 7)
            piPaymentID = Me.Item(iRowIndex, 8)
            psCompanyNameBranch = Me.Item(iRowIndex, 9)
            psCompanyName = Me.Item(iRowIndex, 10)
            psCompanyBranch = Me.Item(iRowIndex, 11)
            psCompanyCode = Me.Item(iRowIndex, 12)
            psRegistrationNo = Me.Item(iRowIndex, 13)
            ptPlace = Me.Item(iRowIndex, 14)
            psPostalCode = Me.Item(iRowIndex, 15)
            ' Columns 16 to 18 (CityName, StateName, CountryName) are skipped because no public
            ' field holds them. Indexes 19 to 29 continue the ShowColumn order.
            psPhoneNo = Me.Item(iRowIndex, 19)
            psFaxNo = Me.Item(iRowIndex, 20)
            psEmail = Me.Item(iRowIndex, 21)
            psHandPhone = Me.Item(iRowIndex, 22)
            psWebSite = Me.Item(iRowIndex, 23)
            ptCompanyNote = Me.Item(iRowIndex, 24)
            ptSupplierNote = Me.Item(iRowIndex, 25)
            ptMailAddress = Me.Item(iRowIndex, 26)
            piAddressFormat = Me.Item(iRowIndex, 27)
            ' Columns 28 and 29 are bound to DataGridBoolColumn styles and are assigned straight
            ' to Boolean fields.
            pbDisconCompany = Me.Item(iRowIndex, 28)
            pbDisconSupplier = Me.Item(iRowIndex, 29)
        Else
            piSupplierID = 0
            piCompanyID = 0
            piFieldID = 0
            piCityID = 0
            piStateID = 0
            piCountryID = 0
            piCommunicationID = 0
            piCurrencyID = 0
            piPaymentID = 0
            psCompanyNameBranch = ""
            psCompanyName = ""
            psCompanyBranch = ""
            psCompanyCode = ""
            psRegistrationNo = ""
            ptPlace = ""
            psPostalCode = ""
            psPhoneNo = ""
            psFaxNo = ""
            psEmail = ""
            psHandPhone = ""
            psWebSite = ""
            ptCompanyNote = ""
            ptSupplierNote = ""
            ptMailAddress = ""
            piAddressFormat = 0
            pbDisconCompany = False
            pbDisconSupplier = False
        End If

    End Sub

#End Region

#Region "Functional"

    ''' <summary>
    ''' The early exit skips the unbind and rebind when the combined filter is unchanged and the
    ''' view is already bound. The second test means a grid left unbound by a failed load is rebound
    ''' even with the same filter. Example result: "FieldID = 4 AND CountryID = 7".
    ''' </summary>
    Private Sub sbrViewSupplier()
        ' Filters only the rows already loaded and does not query the database again.
        If dvSupplier.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterCompanyNameBranch AndAlso Me.DataSource Is dvSupplier Then Exit Sub
        Me.DataSource = Nothing
        dvSupplier.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterCompanyNameBranch
        Me.DataSource = dvSupplier
    End Sub

    ''' <summary>
    ''' Only the WHERE fragment is stored; the grid changes at the next LoadSupplier.
    ''' </summary>
    WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' A supplier belongs to one organisation. -2 lists the suppliers of every organisation;
            ' any other value, 0 included, is matched exactly.
            Select Case Value
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case Else
                    ' Value 5 gives " AND OrganizationID = 5", appended after the SupplierID term.
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Stored for the next LoadSupplier only. Left unset, it adds no condition, the same as None.
    ''' </summary>
    WriteOnly Property FindByDisconSupplier() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None leaves DisconSupplier unfiltered, so both states are listed.
            Select Case Value
                Case eBoolean.No
                    fsFindDisconSupplier = " AND DisconSupplier = 0 "
                Case eBoolean.Yes
                    fsFindDisconSupplier = " AND DisconSupplier = 1 "
                Case Else
                    fsFindDisconSupplier = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Unlike the FindBy properties, every ViewBy setter filters the loaded rows at once through
    ''' sbrViewSupplier. Value 3 gives "FieldID = 3". A value of 0 or below restores the default
    ''' first term so that the AND terms after it still parse.
    ''' </summary>
    WriteOnly Property ViewByFieldID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterFieldID = "FieldID = " & Value.ToString
            Else
                vsFilterFieldID = "FieldID >=0 "
            End If
            Call sbrViewSupplier()
        End Set
    End Property

    ''' <summary>
    ''' Value 7 appends " AND CountryID = 7"; 0 or below drops the country term.
    ''' </summary>
    WriteOnly Property ViewByCountryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                vsFilterCountryID = ""
            End If
            Call sbrViewSupplier()
        End Set
    End Property

    ''' <summary>
    ''' An empty string removes the name term. Any other value becomes a substring match that is
    ''' applied immediately.
    ''' </summary>
    WriteOnly Property ViewByCompanyNameBranch() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' A single quote is doubled for the RowFilter literal; the match is on any part.
                vsFilterCompanyNameBranch = " AND CompanyNameBranch LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterCompanyNameBranch = ""
            End If
            Call sbrViewSupplier()
        End Set
    End Property

    'Sort order sbrFillSupplierGrid
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            ' Only stored for the ORDER BY of the next LoadSupplier.
            _SortBy = Value

            ' All four enum members are mapped. A value outside the enum is stored in _SortBy but
            ' leaves the previous ORDER BY text in place.
            Select Case Value
                Case eSortOrder.SupplierID
                    osSortSupplier = " SupplierID "
                Case eSortOrder.SupplierID_DESC
                    osSortSupplier = " SupplierID DESC "
                Case eSortOrder.CompanyNameBranch
                    osSortSupplier = " CompanyNameBranch "
                Case eSortOrder.CompanyNameBranch_DESC
                    osSortSupplier = " CompanyNameBranch DESC "
            End Select

        End Set
    End Property

    ''' <summary>
    ''' The style can be set before the first load, since it binds by table name. Widths are not
    ''' recomputed when the control is resized, so set it again after a resize.
    ''' </summary>
    Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get

        Set(ByVal Value As eGridStyle)
            ' The style is rebuilt on every set. Widths use Me.Width at this moment.
            _ShowColumn = Value
            ' Clearing first avoids adding a second style with the same MappingName, which the
            ' TableStyles collection rejects.
            Me.TableStyles.Clear()

            Dim tsSupplier As New DataGridTableStyle
            Dim tbcSupplierID As DataGridTextBoxColumn
            Dim tbcCompanyID As DataGridTextBoxColumn
            Dim tbcFieldID As DataGridTextBoxColumn
            Dim tbcCityID As DataGridTextBoxColumn
            Dim tbcStateID As DataGridTextBoxColumn
            Dim tbcCountryID As DataGridTextBoxColumn
            Dim tbcCommunicationID As DataGridTextBoxColumn
            Dim tbcCurrencyID As DataGridTextBoxColumn
            Dim tbcPaymentID As DataGridTextBoxColumn
            Dim tbcCompanyNameBranch As DataGridTextBoxColumn
            Dim tbcCompanyName As DataGridTextBoxColumn
            Dim tbcCompanyBranch As DataGridTextBoxColumn
            Dim tbcCompanyCode As DataGridTextBoxColumn
            Dim tbcRegistrationNo As DataGridTextBoxColumn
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
            Dim tbcCompanyNote As DataGridTextBoxColumn
            Dim tbcSupplierNote As DataGridTextBoxColumn
            Dim tbcMailAddress As DataGridTextBoxColumn
            Dim tbcAddressFormat As DataGridTextBoxColumn
            Dim tbcDisconCompany As DataGridBoolColumn
            Dim tbcDisconSupplier As DataGridBoolColumn

            ' Must equal the table name used by sAdapter.Fill, or the grid ignores this style and
            ' shows the raw columns.
            tsSupplier.MappingName = "dtSupplier_Communication"
            tsSupplier.AlternatingBackColor = Color.WhiteSmoke

            ' Every column starts at width 0, hidden but present. The chosen style below widens
            ' only its own columns, and the column indexes stay fixed.
            tbcSupplierID = New DataGridTextBoxColumn
            With tbcSupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0
            End With
            tbcCompanyID = New DataGridTextBoxColumn
            With tbcCompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With
            tbcFieldID = New DataGridTextBoxColumn
            With tbcFieldID
                .MappingName = "FieldID"
                .HeaderText = "FieID"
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
            tbcCommunicationID = New DataGridTextBoxColumn
            With tbcCommunicationID
                .MappingName = "CommunicationID"
                .HeaderText = "CmmID"
                .Width = 0
            End With
            tbcCurrencyID = New DataGridTextBoxColumn
            With tbcCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With
            tbcPaymentID = New DataGridTextBoxColumn
            With tbcPaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With
            tbcCompanyNameBranch = New DataGridTextBoxColumn
            With tbcCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Supplier"
                .Width = 0
            End With
            tbcCompanyName = New DataGridTextBoxColumn
            With tbcCompanyName
                .MappingName = "CompanyName"
                .HeaderText = "Supplier Name"
                .Width = 0
            End With
            tbcCompanyBranch = New DataGridTextBoxColumn
            With tbcCompanyBranch
                .MappingName = "CompanyBranch"
                .HeaderText = "Branch / Division"
                .Width = 0
            End With
            tbcCompanyCode = New DataGridTextBoxColumn
            With tbcCompanyCode
                .MappingName = "CompanyCode"
                .HeaderText = "Code"
                .Width = 0
            End With
            tbcRegistrationNo = New DataGridTextBoxColumn
            With tbcRegistrationNo
                .MappingName = "RegistrationNo"
                .HeaderText = "Reg No"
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
            tbcCompanyNote = New DataGridTextBoxColumn
            With tbcCompanyNote
                .MappingName = "CompanyNote"
                .HeaderText = "Company Note"
                .Width = 0
            End With
            tbcSupplierNote = New DataGridTextBoxColumn
            With tbcSupplierNote
                .MappingName = "SupplierNote"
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
            ' The two Discon flags use DataGridBoolColumn, so they show as check boxes.
            tbcDisconCompany = New DataGridBoolColumn
            With tbcDisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "Closed"
                .Width = 0
            End With
            tbcDisconSupplier = New DataGridBoolColumn
            With tbcDisconSupplier
                .MappingName = "DisconSupplier"
                .HeaderText = "Discon"
                .Width = 0
            End With

            With tsSupplier.GridColumnStyles
                ' Particular_Auto reserves 280 (240 for the name and 40 for the Discon check box),
                ' and the other styles reserve 240. The fractions in each case add up to 1.
                ' Example with Width 800: 800 - 57 - 280 = 463, so Branch, Code and Reg No get
                ' 92.6 each, rounded to 93, and Note gets 185.2, rounded to 185.
                Select Case _ShowColumn
                    Case eGridStyle.Particular_Auto
                        tbcCompanyName.Width = 240
                        tbcCompanyBranch.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2
                        tbcCompanyCode.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2
                        tbcRegistrationNo.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2
                        tbcSupplierNote.Width = (Me.Width - iRowHeaderWidth - 280) * 0.4
                        With tbcDisconSupplier
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.Location_Auto
                        tbcCompanyName.Width = 240
                        tbcPlace.Width = (Me.Width - iRowHeaderWidth - 240) * 0.3
                        tbcPostalCode.Width = (Me.Width - iRowHeaderWidth - 240) * 0.1
                        tbcCityName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        tbcStateName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        tbcCountryName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2

                    Case eGridStyle.Contact_Auto
                        tbcCompanyName.Width = 240
                        tbcPhoneNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        tbcFaxNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcEmail.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        tbcHandPhone.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcWebSite.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2

                End Select
                ' This Add order fixes the column indexes that sbrTransferToVariable reads, and it
                ' matches the SELECT column order.
                .Add(tbcSupplierID)
                .Add(tbcCompanyID)
                .Add(tbcFieldID)
                .Add(tbcCityID)
                .Add(tbcStateID)
                .Add(tbcCountryID)
                .Add(tbcCommunicationID)
                .Add(tbcCurrencyID)
                .Add(tbcPaymentID)
                .Add(tbcCompanyNameBranch)
                .Add(tbcCompanyName)
                .Add(tbcCompanyBranch)
                .Add(tbcCompanyCode)
                .Add(tbcRegistrationNo)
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
                .Add(tbcCompanyNote)
                .Add(tbcSupplierNote)
                .Add(tbcMailAddress)
                .Add(tbcAddressFormat)
                .Add(tbcDisconCompany)
                .Add(tbcDisconSupplier)
            End With

            ' The style takes effect whenever the bound view's table is named
            ' "dtSupplier_Communication", including after later loads.
            Me.TableStyles.Add(tsSupplier)

        End Set

    End Property

#End Region

    ''' <summary>
    ''' Used by FindByDisconSupplier. None is 0, the default value, and it means no condition on the
    ''' flag.
    ''' </summary>
    Public Enum eBoolean
        ''' <summary>
        ''' Both: no filter on the flag.
        ''' </summary>
        None    'Both
        Yes
        No
    End Enum

End Class
