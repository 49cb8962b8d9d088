' Shows company records from the vCompany_Communication view in a Windows Forms DataGrid and
' copies the selected row into public fields. The FindBy and SortBy setters only store SQL
' fragments, which take effect at the next LoadCompany, when sbrFillCompanyGrid rebuilds the
' query, refills the shared dsCompany and binds a new DataView. The ViewBy setters instead filter
' that view in memory at once through sbrViewCompany. ShowColumn installs the one table style
' whose column order fixes the cell indices that sbrTransferToVariable reads, so those indices
' hold only once a style has been set.
Imports System.Data
Imports System.Data.SqlClient

Public Class CompanyGrid
    Inherits System.Windows.Forms.DataGrid

#Region "DeclareVariable"

    Dim MDI As New mdiBusinessSuite2
    Private iRowCount As Integer        'Jumlah row pada grid
    Private iRowIndex As Integer        'Posisi pointer pada grid sekarang
    ''' <summary>
    ''' False only while LoadCompany is running the fill, so code fired during the rebinding (for
    ''' example a grid event handler) can tell a reload apart from a user action through
    ''' NotLoadDataSet.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    ''' <summary>
    ''' Rebuilt from the shared mdiBusinessSuite2 settings on every fill, so a change in those
    ''' settings is picked up at the next LoadCompany.
    ''' </summary>
    Private sEagleControlString As String

    'FillCompanyGrid
    Private dvCompany As New DataView
    ''' <summary>
    ''' One DataSet is reused across loads; each fill clears its rows and refills the table
    ''' "dtCompany_Communication", the name the table style in ShowColumn maps to.
    ''' </summary>
    Private dsCompany As New DataSet

    'General
    Private iRowHeaderWidth As Integer = 57     'Lebarnya RowHeader

    '===================
    'TRANSFERTOVARIABLE
    '===================
    Public piAddressFormat As Integer
    ''' <summary>
    ''' Set by TransferToVariable from the current grid row, or reset to 0, "" and False when there
    ''' is no row or its CompanyID cell is DBNull; they are never written back to the grid or the
    ''' database.
    ''' </summary>
    Public piFieldID As Integer
    Public piCityID As Integer
    Public piStateID As Integer
    Public piCountryID As Integer
    Public piCompanyID As Integer
    Public piCommunicationID As Integer
    Public psCompanyNameBranch As String
    Public psCompanyName As String
    Public psRegistrationNo As String
    Public psCompanyCode As String
    Public psCompanyBranch As String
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
    Public ptCompanyNote As String
    Public ptMailAddress As String
    Public pbDisconCompany As Boolean

    '==========
    'FIND BY - see FindBy
    '==========
    Private fsFindCompanyID As String
    ''' <summary>
    ''' Apart from fsFindCompanyID, each fragment is empty or starts with " AND", so fsFindCompanyID
    ''' must always be set for the WHERE clause to be valid; fields never set are Nothing, which VB
    ''' concatenates as an empty string.
    ''' </summary>
    Private fsFindMasterORGANIZATION_ID As String
    Private fsFindDisconCompany As String
    Private fsFindCompanyGroup As String

    '==========
    'VIEW BY - see ViewBy
    '==========
    Private vsFilterFieldID As String
    ''' <summary>
    ''' Joined in this order into the DataView RowFilter; vsFilterFieldID is never empty, so the
    ''' other parts can each start with " AND".
    ''' </summary>
    Private vsFilterCountryID As String
    Private vsFilterStateID As String
    Private vsFilterCompanyNameBranch As String

    '==========
    'SORT BY   
    '==========
    Private osSortCompany As String
    ''' <summary>
    ''' Holds the last SortBy value; osSortCompany holds the matching ORDER BY text used at the next
    ''' fill.
    ''' </summary>
    Private _SortBy As eSortOrder
    Public Enum eSortOrder
        CompanyID
        CompanyID_DESC
        CompanyNameBranch
        CompanyNameBranch_DESC
    End Enum

    '============
    'EAGLE Grid
    '============
    Private GridStyle As String
    Private csColumn As String
    ''' <summary>
    ''' Which column set ShowColumn last made visible; the stored value does not change which cells
    ''' sbrTransferToVariable reads.
    ''' </summary>
    Private _ShowColumn As eGridStyle
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto
    End Enum


#End Region

#Region "InitializeComponent"

    ''' <summary>
    ''' These defaults give a valid WHERE clause (all positive CompanyIDs), ORDER BY and row filter
    ''' before any FindBy, SortBy or ViewBy setter runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'SUPPORT CLASS FIND BY
        fsFindCompanyID = " CompanyID > 0 "

        'SUPPORT CLASS SORT BY
        osSortCompany = " CompanyID "

        'SUPPORT CLASS VIEW BY
        vsFilterFieldID = "FieldID >=0 "
    End Sub

#End Region

#Region "SupportProcedure"

    ''' <summary>
    ''' Runs the fill with _NotLoadDataSet set to False for its whole duration, then sets it back to
    ''' True; a failed fill is caught inside sbrFillCompanyGrid, so the flag is still restored.
    ''' </summary>
    Public Sub LoadCompany()
        _NotLoadDataSet = False
        Call sbrFillCompanyGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Call after the current row changes; the public fields and RowIndex keep their old values
    ''' until this runs again.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    '==========================
    'PROPERTIES FOR APPLICATION
    '==========================
    ReadOnly Property RowCount() As Integer
        Get
            ' Counts every row loaded by the last fill, before any ViewBy filter, so it can be
            ' larger than the number of rows the grid shows.
            RowCount = iRowCount
        End Get
    End Property

    ReadOnly Property RowIndex() As Integer
        Get
            ' Updated only by TransferToVariable; it is -1 when the grid had no current row at
            ' that call.
            RowIndex = iRowIndex
        End Get
    End Property

    ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsCompany
        End Get
    End Property

    ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            ' Any value other than eDesign.No, including values outside the enum, sets bDesign to
            ' True.
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

#End Region

#Region "FillDataSet"

    Private Sub sbrFillCompanyGrid()

        Dim sCommand As SqlCommand
        Dim sConnection As SqlConnection
        Dim sAdapter As SqlDataAdapter

        Dim sSelectRelatedComponent As String
        Dim oError As Exception

        ' An empty USER_ID selects Windows integrated login; otherwise LOCAL_ADMIN chooses between
        ' the sa account with SA_PASSWORD and the user's own ID and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";" & _
                                "DataBase =" & BusinessSuite2.mdiBusinessSuite2.DATABASE & ";" & _
                                "Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            'Login sebagai Admin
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

        ' The connection is not opened here; SqlDataAdapter.Fill opens a closed connection itself
        ' and closes it again afterwards, and the Close in Finally has no effect on a connection
        ' that is already closed.
        sConnection = New SqlConnection(sEagleControlString)
        sCommand = New SqlCommand

        Try
            ' fsFindCompanyID comes first because it is the only fragment without a leading "
            ' AND"; e.g. FindByCompanyID = 15 with FindByDisconCompany = No gives "WHERE
            ' CompanyID = 15  AND DisconCompany = 0  ORDER BY  CompanyID ".
            sSelectRelatedComponent = "SELECT DISTINCT CompanyID, FieldID, CityID, StateID, CountryID, CommunicationID, " & _
                                    "CompanyName, CompanyBranch, CompanyNameBranch, CompanyCode, RegistrationNo, " & _
                                    "Place, PostalCode, CityName, StateName, CountryName, " & _
                                    "PhoneNo, FaxNo, Email, HandPhone, Website, " & _
                                    "CompanyNote, MailAddress, AddressFormat, DisconCompany " & _
                                "FROM vCompany_Communication " & _
                                "WHERE " & fsFindCompanyID & fsFindMasterORGANIZATION_ID & fsFindDisconCompany & fsFindCompanyGroup & _
                                " ORDER BY " & osSortCompany

            sAdapter = New SqlDataAdapter(sSelectRelatedComponent, sConnection)
            ' The grid is unbound before the rows are cleared, so it does not react to each
            ' deleted row of the view it is showing.
            Me.DataSource = Nothing
            dsCompany.Clear()
            iRowCount = 0
            sAdapter.Fill(dsCompany, "dtCompany_Communication")
            ' Read from the table, not the view, so ViewBy filters never change RowCount.
            iRowCount = dsCompany.Tables("dtCompany_Communication").Rows.Count
            ' The new view starts with no RowFilter, so after a reload the ViewBy filters apply
            ' again only when a ViewBy setter next runs; sbrViewCompany then sees a mismatch and
            ' sets them.
            dvCompany = New DataView(dsCompany.Tables("dtCompany_Communication"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvCompany.AllowNew = False
            Me.DataSource = dvCompany

        Catch oError
            ' The error is only shown, not rethrown, so the caller cannot tell a failed load from
            ' an empty one. iRowCount is 0 then.
            MsgBox(oError.Message)

        Finally
            'clean up time
            sConnection.Close()
        End Try

    End Sub

#End Region

#Region "Transfer To Variable"

    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when the grid has no current row, as after binding an empty list.
        iRowIndex = Me.CurrentRowIndex

        If iRowIndex >= 0 Then
            ' Column 0 is CompanyID; a DBNull here makes the whole row count as empty and resets
            ' every field.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                ' All three grid styles add the same 25 columns in the same order, so the one
                ' branch serves every style.
                Select Case _ShowColumn
                    Case Else

                        ' Indices follow the order of the .Add calls in ShowColumn, not the SELECT
                        ' list: e.g. index 6 is CompanyNameBranch, while the SELECT puts
                        ' CompanyName at that position. Only column 0 is checked for DBNull before
                        ' these six ID casts.
                        piCompanyID = Me.Item(iRowIndex, 0)
                        piFieldID = Me.Item(iRowIndex, 1)
                        piCityID = Me.Item(iRowIndex, 2)
                        piStateID = Me.Item(iRowIndex, 3)
                        piCountryID = Me.Item(iRowIndex, 4)
                        piCommunicationID = Me.Item(iRowIndex, 5)
                        ' From here on, fnNz turns a DBNull cell into the given default before the
                        ' late-bound value is converted to the field's type.
                        psCompanyNameBranch = fnNz(Me.Item(iRowIndex, 6), "")
                        psCompanyName = fnNz(Me.Item(iRowIndex, 7), "")
                        psCompanyBranch = fnNz(Me.Item(iRowIndex, 8), "")
                        psCompanyCode = fnNz(Me.Item(iRowIndex, 9), "")
                        psRegistrationNo = fnNz(Me.Item(iRowIndex, 10), "")
                        ptPlace = fnNz(Me.Item(iRowIndex, 11), "")
                        psPostalCode = fnNz(Me.Item(iRowIndex, 12), "")
                        psCityName = fnNz(Me.Item(iRowIndex, 13), "")
                        psStateName = fnNz(Me.Item(iRowIndex, 14), "")
                        psCountryName = fnNz(Me.Item(iRowIndex, 15), "")
                        psPhoneNo = fnNz(Me.Item(iRowIndex, 16), "")
                        psFaxNo = fnNz(Me.Item(iRowIndex, 17), "")
                        psEmail = fnNz(Me.Item(iRowIndex, 18), "")
                        psHandPhone = fnNz(Me.Item(iRowIndex, 19), "")
                        psWebSite = fnNz(Me.Item(iRowIndex, 20), "")
                        ptCompanyNote = fnNz(Me.Item(iRowIndex, 21), "")
                        ptMailAddress = fnNz(Me.Item(iRowIndex, 22), "")
                        ' A DBNull format becomes 0 and a DBNull flag becomes False, the same
                        ' values used when there is no row.
                        piAddressFormat = fnNz(Me.Item(iRowIndex, 23), 0)
                        pbDisconCompany = fnNz(Me.Item(iRowIndex, 24), False)

                End Select
            Else
                ' Same reset as the no-row case below, so callers see one set of empty values
                ' either way.
                piCompanyID = 0
                piFieldID = 0
                piCityID = 0
                piStateID = 0
                piCountryID = 0
                piCommunicationID = 0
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
                ptCompanyNote = ""
                ptMailAddress = ""
                piAddressFormat = 0
                pbDisconCompany = False

            End If

        Else
            ' Reached when CurrentRowIndex is negative, such as when the grid is empty.
            piCompanyID = 0
            piFieldID = 0
            piCityID = 0
            piStateID = 0
            piCountryID = 0
            piCommunicationID = 0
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
            ptCompanyNote = ""
            ptMailAddress = ""
            piAddressFormat = 0
            pbDisconCompany = False

        End If

    End Sub

    ''' <summary>
    ''' Replaces only DBNull with oDefault; any other value, Nothing included, is returned
    ''' unchanged, e.g. fnNz(DBNull.Value, "") gives "" and fnNz("ABC", "") gives "ABC".
    ''' </summary>
    Private Function fnNz(ByVal oValue As Object, ByVal oDefault As Object) As Object
        If IsDBNull(oValue) Then Return oDefault
        Return oValue
    End Function

#End Region

#Region "Functional"

    '======================
    'FIND BY - see FindBy
    '======================
    Private Sub sbrViewCompany()
        ' Skips the rebinding when the grid already shows dvCompany with the same filter, so
        ' setting a ViewBy property to its current value keeps the grid's position.
        If dvCompany.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterStateID & vsFilterCompanyNameBranch AndAlso Me.DataSource Is dvCompany Then Exit Sub
        ' Unbinding and rebinding around the RowFilter change makes the grid rebuild its rows from
        ' the filtered view; this filters rows already in memory and does not query the database.
        Me.DataSource = Nothing
        ' E.g. ViewByFieldID = 3 and ViewByCountryID = 7 with the other filters empty give
        ' "FieldID = 3 AND CountryID = 7".
        dvCompany.RowFilter = vsFilterFieldID & vsFilterCountryID & vsFilterStateID & vsFilterCompanyNameBranch
        Me.DataSource = dvCompany
    End Sub

    WriteOnly Property FindByCompanyID() As Integer
        Set(ByVal Value As Integer)
            ' 0 means all positive IDs, -2 only ID 0 and -3 any non-negative ID; any other value,
            ' negative ones included, is matched exactly, e.g. 15 gives " CompanyID = 15 ". Takes
            ' effect at the next LoadCompany.
            Select Case Value
                Case 0
                    fsFindCompanyID = " CompanyID > 0 "
                Case -2
                    fsFindCompanyID = " CompanyID = 0 "
                Case -3
                    fsFindCompanyID = " CompanyID >= 0 "
                Case Else
                    fsFindCompanyID = " CompanyID = " & Value
            End Select
        End Set
    End Property

    WriteOnly Property FindByMasterORGANIZATION_IDs() As Integer
        Set(ByVal Value As Integer)
            ' -2 removes the restriction; any other value keeps rows where one of the four
            ' organisation columns equals it, or where all four are NULL.
            Select Case Value
                Case -2
                    'Case All
                    fsFindMasterORGANIZATION_ID = ""
                Case Else
                    'Case Master
                    fsFindMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & _
                                                  " OR SupplierOrgID = " & Value & _
                                                  " OR CustomerOrgID = " & Value & _
                                                  " OR OrganizationOrgID = " & Value & _
                                                  " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) "
            End Select
        End Set
    End Property

    WriteOnly Property FindByDisconCompany() As eBoolean
        Set(ByVal Value As eBoolean)
            ' eBoolean.None, and any value not listed, clears the restriction so both continued
            ' and discontinued companies load.
            Select Case Value
                Case eBoolean.No
                    fsFindDisconCompany = " AND DisconCompany = 0 "
                Case eBoolean.Yes
                    fsFindDisconCompany = " AND DisconCompany = 1 "
                Case Else
                    fsFindDisconCompany = ""

            End Select

        End Set
    End Property

    WriteOnly Property FindByCompanyGroup() As eCompanyGroup
        Set(ByVal Value As eCompanyGroup)
            ' A value outside these six cases leaves the previous fragment unchanged; Organization
            ' tests OrganizationOrgID >= 0, while the other groups test their ID > 0.
            Select Case Value
                Case eCompanyGroup.All
                    fsFindCompanyGroup = ""
                Case eCompanyGroup.Unspecified
                    fsFindCompanyGroup = " AND (BankID IS NULL AND SupplierID IS NULL AND CustomerID IS NULL AND OrganizationOrgID IS NULL) "
                Case eCompanyGroup.Bank
                    fsFindCompanyGroup = " AND (BankID >0) "
                Case eCompanyGroup.Supplier
                    fsFindCompanyGroup = " AND (SupplierID >0) "
                Case eCompanyGroup.Customer
                    fsFindCompanyGroup = " AND (CustomerID >0) "
                Case eCompanyGroup.Organization
                    fsFindCompanyGroup = " AND (OrganizationOrgID >=0) "
            End Select

        End Set
    End Property

    '====================
    'VIEW BY - see ViewBy
    '====================
    WriteOnly Property ViewByFieldID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or a negative value means every field, using "FieldID >=0" rather than an empty
            ' string so the RowFilter always starts with a condition.
            If Value > 0 Then
                vsFilterFieldID = "FieldID = " & Value.ToString
            Else
                vsFilterFieldID = "FieldID >=0 "
            End If
            Call sbrViewCompany()
        End Set
    End Property

    WriteOnly Property ViewByCountryID() As Integer
        Set(ByVal Value As Integer)
            ' Like the other ViewBy setters, zero or less removes this filter and the view is
            ' refiltered at once.
            If Value > 0 Then
                vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                vsFilterCountryID = ""
            End If
            Call sbrViewCompany()
        End Set
    End Property

    WriteOnly Property ViewByStateID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterStateID = " AND StateID = " & Value.ToString
            Else
                vsFilterStateID = ""
            End If
            Call sbrViewCompany()
        End Set
    End Property

    WriteOnly Property ViewByCompanyNameBranch() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Single quotes are doubled and [, ], * and % are wrapped in brackets so they
                ' match literally in the DataView LIKE; e.g. "A%B's" gives " AND CompanyNameBranch
                ' LIKE '%A[%]B''s%' ".
                vsFilterCompanyNameBranch = " AND CompanyNameBranch LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterCompanyNameBranch = ""
            End If
            Call sbrViewCompany()
        End Set
    End Property

    '============
    'SORT BY - see SortBy
    '============

    'Sort order sbrFillCompanyGrid
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            ' Only stored for the ORDER BY of the next fill; the rows already shown are not
            ' re-sorted.
            _SortBy = Value

            ' A value outside the four members keeps the previous ORDER BY text.
            Select Case Value
                Case eSortOrder.CompanyID
                    osSortCompany = " CompanyID "
                Case eSortOrder.CompanyID_DESC
                    osSortCompany = " CompanyID DESC "
                Case eSortOrder.CompanyNameBranch
                    osSortCompany = " CompanyNameBranch "
                Case eSortOrder.CompanyNameBranch_DESC
                    osSortCompany = " CompanyNameBranch DESC "
            End Select

        End Set
    End Property

    '==================
    'Bentuk STYLE GRID
    '==================
    Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get

        Set(ByVal Value As eGridStyle)
            ' The style uses the grid's Width at the moment of this call, so column widths reflect
            ' the size the grid had then.
            _ShowColumn = Value
            ' Clearing first keeps a single style for the table, so calling this again replaces
            ' the layout instead of adding a second style.
            Me.TableStyles.Clear()

            Dim tsCompany As New DataGridTableStyle
            Dim tbcCommunicationID As DataGridTextBoxColumn
            Dim tbcCityID As DataGridTextBoxColumn
            Dim tbcStateID As DataGridTextBoxColumn
            Dim tbcCountryID As DataGridTextBoxColumn
            Dim tbcCompanyID As DataGridTextBoxColumn
            Dim tbcFieldID As DataGridTextBoxColumn
            Dim tbcFieldName As DataGridTextBoxColumn
            Dim tbcCompanyNameBranch As DataGridTextBoxColumn
            Dim tbcCompanyName As DataGridTextBoxColumn
            Dim tbcCompanyBranch As DataGridTextBoxColumn
            Dim tbcRegistrationNo As DataGridTextBoxColumn
            Dim tbcCompanyCode As DataGridTextBoxColumn
            Dim tbcCompanyNote As DataGridTextBoxColumn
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
            Dim tbcMailAddress As DataGridTextBoxColumn
            Dim tbcAddressFormat As DataGridTextBoxColumn   'Code - Format Address
            Dim tbcDisconCompany As DataGridBoolColumn

            ' Must equal the table name passed to Fill in sbrFillCompanyGrid, or the DataGrid does
            ' not apply this style.
            tsCompany.MappingName = "dtCompany_Communication"
            tsCompany.AlternatingBackColor = Color.WhiteSmoke

            'Normal Form : Global
            tbcCompanyID = New DataGridTextBoxColumn
            ' Every column starts at width 0, which hides it but keeps it in the style, so its
            ' index still counts for sbrTransferToVariable.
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
            tbcCompanyNameBranch = New DataGridTextBoxColumn
            With tbcCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With
            tbcCompanyBranch = New DataGridTextBoxColumn
            With tbcCompanyBranch
                .MappingName = "CompanyBranch"
                .HeaderText = "Branch / Division"
                .Width = 0
            End With
            tbcCompanyName = New DataGridTextBoxColumn
            With tbcCompanyName
                .MappingName = "CompanyName"
                .HeaderText = "Company Name"
                .Width = 0
            End With
            tbcFieldName = New DataGridTextBoxColumn
            With tbcFieldName
                .MappingName = "FieldName"
                .HeaderText = "Field"
                .Width = 0
            End With
            tbcRegistrationNo = New DataGridTextBoxColumn
            With tbcRegistrationNo
                .MappingName = "RegistrationNo"
                .HeaderText = "Reg No"
                .Width = 0
            End With
            tbcCompanyCode = New DataGridTextBoxColumn
            With tbcCompanyCode
                .MappingName = "CompanyCode"
                .HeaderText = "Code"
                .Width = 0
            End With
            tbcCompanyNote = New DataGridTextBoxColumn
            With tbcCompanyNote
                .MappingName = "CompanyNote"
                .HeaderText = "Note"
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
            tbcDisconCompany = New DataGridBoolColumn
            With tbcDisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "Discon"
                .Width = 0
            End With

            ' Each layout gives CompanyName 240 and shares the rest of the width after the row
            ' header by fractions that add up to 1.
            With tsCompany.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.Particular_Auto
                        tbcCompanyName.Width = 240
                        ' The 280 is CompanyName's 240 plus the 40 of the Discon column; e.g. with
                        ' a Width of 697, 697 - 57 - 280 = 360, giving Branch, Code and Reg No 72
                        ' each and Note 144.
                        tbcCompanyBranch.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2
                        tbcCompanyCode.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2
                        tbcRegistrationNo.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2
                        tbcCompanyNote.Width = (Me.Width - iRowHeaderWidth - 280) * 0.4
                        With tbcDisconCompany
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.Location_Auto
                        tbcCompanyName.Width = 240
                        ' E.g. with a Width of 697, 697 - 57 - 240 = 400, giving Place 120, P.Code
                        ' 40 and City, State and Country 80 each.
                        tbcPlace.Width = (Me.Width - iRowHeaderWidth - 240) * 0.3
                        tbcPostalCode.Width = (Me.Width - iRowHeaderWidth - 240) * 0.1
                        tbcCityName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        tbcStateName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2
                        tbcCountryName.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2

                    Case eGridStyle.Contact_Auto
                        tbcCompanyName.Width = 240
                        ' The shares 0.25, 0.15, 0.25, 0.15 and 0.2 total 1, so Tel No, Fax No,
                        ' Email, Hand Phone and Web Site fill the width left after CompanyName.
                        tbcPhoneNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        tbcFaxNo.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcEmail.Width = (Me.Width - iRowHeaderWidth - 240) * 0.25
                        tbcHandPhone.Width = (Me.Width - iRowHeaderWidth - 240) * 0.15
                        tbcWebSite.Width = (Me.Width - iRowHeaderWidth - 240) * 0.2

                End Select
                ' This order fixes the indices that sbrTransferToVariable reads (CompanyID at 0
                ' through DisconCompany at 24); reordering or inserting an .Add shifts every later
                ' field.
                .Add(tbcCompanyID)
                .Add(tbcFieldID)
                .Add(tbcCityID)
                .Add(tbcStateID)
                .Add(tbcCountryID)
                .Add(tbcCommunicationID)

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
                .Add(tbcMailAddress)
                .Add(tbcAddressFormat)
                .Add(tbcDisconCompany)
            End With

            ' Added after its columns are complete, so the grid takes the finished layout in one
            ' step.
            Me.TableStyles.Add(tsCompany)

        End Set

    End Property

#End Region

    Public Enum eDesign
        No
        Yes
    End Enum
    ''' <summary>
    ''' Members have the values None = 0, Yes = 1 and No = 2, so the default value of an eBoolean is
    ''' None.
    ''' </summary>
    Public Enum eBoolean
        None    'Both
        Yes
        No
    End Enum
    ''' <summary>
    ''' Used by FindByCompanyGroup; All is the default value and adds no restriction.
    ''' </summary>
    Public Enum eCompanyGroup
        All
        Unspecified
        Bank
        Supplier
        Customer
        Organization
    End Enum

End Class
