' Loads employee records from the vEmployee_Communication view into the grid, narrows them in two
' ways, and copies the selected row into public fields. The FindBy and SortBy setters only store
' SQL text. Nothing reaches the database until LoadEmployee builds the WHERE and ORDER BY clauses
' from that text, refills the shared dataset and binds a fresh DataView. The ViewBy setters filter
' that view in memory and rebind straight away. ShowColumn builds the table style whose column
' order TransferToVariable relies on, because it reads cells by position into the public fields.
Imports System.Data.SqlClient

Public Class EmployeeGrid

#Region "VARIABLES"

    Dim MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Row total from the last fill and the grid row last read by TransferToVariable. Both are
    ''' exposed through read-only properties.
    ''' </summary>
    Dim iRowCount, iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadEmployee runs the fill, and True at every other time, including after a
    ''' failed query.
    ''' </summary>
    Dim _NotLoadDataSet As Boolean = True
    Dim bDesign As Boolean
    Dim sEagleControlString As String
    ''' <summary>
    ''' The view bound to the grid. It is replaced on every fill, so a RowFilter set through ViewBy
    ''' does not survive a reload.
    ''' </summary>
    Dim dvEmployeePosition As New DataView()
    ''' <summary>
    ''' Created once and never replaced. Each fill empties and refills its dtEmployee table, so a
    ''' reference taken from the DataSet property keeps showing the latest rows.
    ''' </summary>
    Dim dsEmployeePosition As New DataSet
    ''' <summary>
    ''' Taken off the grid width, along with the fixed 200-pixel name column, before the auto styles
    ''' share out the remaining width by percentages.
    ''' </summary>
    Dim iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Three-way choice for the IsUser and DisconEmployee filters. None adds no clause, while Yes
    ''' and No add opposite conditions.
    ''' </summary>
    Public Enum eBoolean
        None = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' Picks which group of columns ShowColumn widens. Every column outside the chosen group keeps
    ''' width 0.
    ''' </summary>
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto
    End Enum

#End Region

#Region "GRID - TRANSFER DATA TO CLASS VARIABLE - LoadEmployee"

    ''' <summary>
    ''' Set by TransferToVariable from the current row. When there is no usable row, they are reset
    ''' to zero, empty strings, today's date and Nothing.
    ''' </summary>
    Public piEmployeeID, piPersonID, piCommunicationID, piAddressFormat, piCityID, piStateID, piCountryID, piSaluteID, piGenderID As Integer
    Public psEmployeeNo, psFullName, psGivenName, psSurname, psUserName, psGenderName, psIdentityNo As String
    Public ptPlace, psPostalCode, psCityName, psStateName, psCountryName, psPhoneNo, psFaxNo As String
    Public psEmail, psHandPhone, psWebSite, psEmergencyContact, psContactPerson, ptPersonNote, ptEmployeeNote, ptMailAddress As String
    Public pyDateBirth, pyDateJoin, pyDateLeft As Date
    Public pbDisconEmployee, pbDisconPerson As Boolean
    Public pgEmployeePhoto, pgSignature As Byte()

    ''' <summary>
    ''' Runs the query with the current Find and Sort text. The fill catches its own exceptions, so
    ''' the flag is set back to True even when the query fails.
    ''' </summary>
    Public Sub LoadEmployee()
        _NotLoadDataSet = False
        Call sbrFillEmployeeGrid()
        _NotLoadDataSet = True
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Variable as corresponding search and sort.
        fsFindEmployeeID = " EmployeeID > 0 "
        ' These defaults let a fill that runs before any setter still produce a complete WHERE and
        ' ORDER BY. The other Find and View fields start as Nothing, which the & operator treats
        ' as empty text, so they add no clause.
        osSortEmployee = " EmployeeNo "

        'Variable as corresponding view.
        vsFilterEmployeeID = "EmployeeID >0 "

    End Sub

    Public Sub TransferToVariable()
        sbrTransferToVariable()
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

    ''' <summary>
    ''' Returns the single dataset that every fill reuses. Its dtEmployee table holds the rows of
    ''' the last LoadEmployee, or no rows if that fill failed.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsEmployeePosition
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property

    Public WriteOnly Property Designing() As eDesign
        Set(ByVal value As eDesign)
            If value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Chooses the login from the shared settings on mdiBusinessSuite2. An empty USER_ID selects
    ''' integrated Windows security, LOCAL_ADMIN selects the sa login with SA_PASSWORD, and
    ''' otherwise USER_ID and PASSWORD are used.
    ''' </summary>
    Private Sub sbrFillEmployeeGrid()

        'STANDARD - VARIABLE FOR THE MOST DATABASE PROCEDURES.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE _
                               & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If mdiBusinessSuite2.LOCAL_ADMIN Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE _
                                   & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE _
                                   & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If
        End If
        Dim conBusinessSuite As SqlConnection = Nothing
        Dim sdaEagle As SqlDataAdapter
        Dim sSQL As String

        Try
            conBusinessSuite = New SqlConnection(sEagleControlString)
            ' Only fsFindEmployeeID lacks a leading AND, so it must come first after WHERE. For
            ' example, FindByEmployeeID = 0, FindByCountryID = 3 and SortBy = FullName_DESC give
            ' "WHERE  EmployeeID > 0  AND CountryID = 3  ORDER BY  FullName DESC ".
            sSQL = "SELECT * FROM vEmployee_Communication WHERE " & fsFindEmployeeID & fsFindORGANIZATION_ID _
                    & fsFindCountryID & fsFindEmployeeNo & fsFindFullName & fsFindState & fsFindIsUser _
                    & fsFindDisconEmployee & " ORDER BY " & osSortEmployee

            sdaEagle = New SqlDataAdapter(sSQL, conBusinessSuite)
            ' Fill merges into an existing table, so without Clear each load would add its rows to
            ' the previous ones. If the query fails, the dataset has already been emptied and
            ' iRowCount is 0.
            Me.DataSource = Nothing
            dsEmployeePosition.Clear()
            iRowCount = 0
            ' Fill opens the closed connection and closes it again itself. It creates the table
            ' under the name dtEmployee, which the table style's MappingName has to match.
            sdaEagle.Fill(dsEmployeePosition, "dtEmployee")
            iRowCount = dsEmployeePosition.Tables("dtEmployee").Rows.Count
            ' A new view starts with no RowFilter. Filters stored by the ViewBy setters are not
            ' applied after a reload until one of those setters runs again. Because RowFilter is
            ' then empty, sbrViewEmployee's comparison fails and the filter is reapplied.
            dvEmployeePosition = New DataView(dsEmployeePosition.Tables("dtEmployee"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvEmployeePosition.AllowNew = False
            Me.DataSource = dvEmployeePosition
        Catch ex As Exception
            ' Errors are only shown in a message box. If Fill itself fails, the grid stays unbound
            ' and RowCount stays 0.
            MsgBox(ex.Message)
        Finally
            ' Closes the connection on both success and error. The test for Nothing covers the
            ' case where the SqlConnection constructor rejected the connection string.
            If conBusinessSuite IsNot Nothing Then conBusinessSuite.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into the public fields by column position. The positions follow the
    ''' order in which ShowColumn adds column styles. FullName is 8 and EmployeeNo is 9 because
    ''' their styles are added in that order, and 14 (SaluteName) is never read. Reordering those
    ''' Add calls shifts every value read here.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = Me.CurrentRowIndex

        ' CurrentRowIndex is -1 when the grid has no rows. A null EmployeeID is treated the same
        ' way, and both cases fall to the Else branch that resets every field.
        If iRowIndex >= 0 AndAlso Not IsDBNull(Me.Item(iRowIndex, 0)) Then
            ' Every grid style takes the Case Else branch, so all three styles read the same
            ' column positions.
            Select Case _ShowColumn
                Case Else
                    piEmployeeID = Me.Item(iRowIndex, 0)
                    piPersonID = Me.Item(iRowIndex, 1)
                    piCityID = Me.Item(iRowIndex, 2)
                    piStateID = Me.Item(iRowIndex, 3)
                    piCountryID = Me.Item(iRowIndex, 4)
                    piCommunicationID = Me.Item(iRowIndex, 5)
                    piSaluteID = Me.Item(iRowIndex, 6)
                    piGenderID = Me.Item(iRowIndex, 7)
                    psFullName = Me.Item(iRowIndex, 8)
                    psEmployeeNo = Me.Item(iRowIndex, 9)
                    psIdentityNo = Me.Item(iRowIndex, 10)
                    psGenderName = Me.Item(iRowIndex, 11)
                    psGivenName = Me.Item(iRowIndex, 12)
                    psSurname = Me.Item(iRowIndex, 13)
                    pyDateBirth = Me.Item(iRowIndex, 15)
                    pyDateJoin = Me.Item(iRowIndex, 16)
                    ' DateLeft and UserName are the only columns tested for DBNull here. A null in any other
                    ' mapped column makes its assignment throw. A missing leaving date comes back
                    ' as 31 Dec 2078, so callers cannot tell it apart from a real date of that
                    ' value.
                    If IsDBNull(Me.Item(iRowIndex, 17)) Then
                        pyDateLeft = #12/31/2078#
                    Else
                        pyDateLeft = Me.Item(iRowIndex, 17)
                    End If
                    ptPlace = Me.Item(iRowIndex, 18)
                    psPostalCode = Me.Item(iRowIndex, 19)
                    psCityName = Me.Item(iRowIndex, 20)
                    psStateName = Me.Item(iRowIndex, 21)
                    psCountryName = Me.Item(iRowIndex, 22)
                    psPhoneNo = Me.Item(iRowIndex, 23)
                    psFaxNo = Me.Item(iRowIndex, 24)
                    psEmail = Me.Item(iRowIndex, 25)
                    psHandPhone = Me.Item(iRowIndex, 26)
                    psWebSite = Me.Item(iRowIndex, 27)
                    psEmergencyContact = Me.Item(iRowIndex, 28)
                    psContactPerson = Me.Item(iRowIndex, 29)
                    ptEmployeeNote = Me.Item(iRowIndex, 30)
                    ptPersonNote = Me.Item(iRowIndex, 31)
                    ptMailAddress = Me.Item(iRowIndex, 32)
                    piAddressFormat = Me.Item(iRowIndex, 33)
                    psUserName = If(IsDBNull(Me.Item(iRowIndex, 34)), "", Me.Item(iRowIndex, 34))
                    pbDisconEmployee = Me.Item(iRowIndex, 35)
                    pbDisconPerson = Me.Item(iRowIndex, 36)
                    pgEmployeePhoto = Me.Item(iRowIndex, 37)
                    pgSignature = Me.Item(iRowIndex, 38)
            End Select
        Else
            ' With no usable row, IDs become 0, text becomes empty, all three dates become today
            ' and the images become Nothing. Here pyDateLeft is today, not the substitute used
            ' above for a null DateLeft.
            piEmployeeID = 0 : piPersonID = 0 : piCityID = 0 : piStateID = 0 : piCountryID = 0 : piCommunicationID = 0
            piSaluteID = 0 : piGenderID = 0
            psFullName = "" : psEmployeeNo = "" : psIdentityNo = "" : psGenderName = "" : psGivenName = "" : psSurname = ""
            pyDateBirth = Today : pyDateJoin = Today : pyDateLeft = Today
            ptPlace = "" : psPostalCode = "" : psCityName = "" : psStateName = "" : psCountryName = ""
            psPhoneNo = "" : psFaxNo = "" : psEmail = "" : psHandPhone = "" : psWebSite = "" : psEmergencyContact = ""
            psContactPerson = "" : ptEmployeeNote = "" : ptPersonNote = "" : ptMailAddress = "" : piAddressFormat = 0
            psUserName = ""
            pbDisconEmployee = False : pbDisconPerson = False
            pgEmployeePhoto = Nothing : pgSignature = Nothing
        End If
    End Sub

#End Region

#Region "GRID - SQL STATEMENT FOR SEACH AND SORT: FindByEmployee_ID"

    ''' <summary>
    ''' SQL text for the next LoadEmployee. The setters below only store text, so a change has no
    ''' effect until the grid is loaded again.
    ''' </summary>
    Dim fsFindEmployeeID As String
    Dim fsFindORGANIZATION_ID As String
    Dim fsFindCountryID As String
    Dim fsFindEmployeeNo As String
    Dim fsFindFullName As String
    Dim fsFindState As String
    Dim fsFindIsUser As String
    Dim fsFindDisconEmployee As String

    ''' <summary>
    ''' 0 means every positive ID, -2 means only ID 0, and -3 means ID 0 and above. Any other value,
    ''' including -1, becomes an equality test; for example, 42 gives "EmployeeID = 42".
    ''' </summary>
    Public WriteOnly Property FindByEmployeeID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 : fsFindEmployeeID = " EmployeeID > 0 "
                Case -2 : fsFindEmployeeID = " EmployeeID = 0 "
                Case -3 : fsFindEmployeeID = " EmployeeID >= 0 "
                Case Else : fsFindEmployeeID = " EmployeeID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Case Is >= 0 is tested first, so 0 filters on OrganizationID = 0 rather than
            ' dropping the clause. -2 drops the clause and -3 keeps positive IDs. Other negatives,
            ' such as -5, give "OrganizationID = -5".
            Select Case Value
                Case Is >= 0 : fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2 : fsFindORGANIZATION_ID = ""
                Case -3 : fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else : fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByCountryID() As Integer
        Set(ByVal Value As Integer)
            ' Unlike the organization filter, 0 here removes the clause. -2 keeps rows with
            ' CountryID 0, and -3 keeps those above 0.
            Select Case Value
                Case 0 : fsFindCountryID = ""
                Case -2 : fsFindCountryID = " AND CountryID =0 "
                Case -3 : fsFindCountryID = " AND CountryID >0 "
                Case Else : fsFindCountryID = " AND CountryID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByEmployeeNo() As String
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to an empty string, so Nothing also removes
            ' the clause. Single quotes are doubled inside the N'...' literal, so Ab'c becomes
            ' N'Ab''c'. The match is exact, not LIKE.
            If Value <> "" Then
                fsFindEmployeeNo = " AND EmployeeNo = N'" & Replace(Value, "'", "''") & "' "
            Else
                fsFindEmployeeNo = ""
            End If
        End Set
    End Property

    Public WriteOnly Property FindByFullName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Exact match on FullName, with quotes doubled the same way as for EmployeeNo. A
                ' partial name returns no rows here; ViewByFullName gives substring matching
                ' instead.
                fsFindFullName = " AND FullName = N'" & Replace(Value, "'", "''") & "' "
            Else
                fsFindFullName = ""
            End If
        End Set
    End Property

    Public WriteOnly Property FindByState() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Filters on the query's State column. That column is not among the columns the
                ' table style shows, which display StateName.
                fsFindState = " AND State = N'" & Replace(Value, "'", "''") & "' "
            Else
                fsFindState = ""
            End If
        End Set
    End Property

    Public WriteOnly Property FindByIsUser() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None, or any value outside the enum, adds no clause. No requires an empty UserName
            ' and Yes a non-empty one. Under SQL comparison rules, rows whose UserName is NULL
            ' match neither Yes nor No.
            Select Case Value
                Case eBoolean.No : fsFindIsUser = " AND UserName = '' "
                Case eBoolean.Yes : fsFindIsUser = " AND UserName <>'' "
                Case Else : fsFindIsUser = ""
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByDisconEmployee() As eBoolean
        Set(ByVal Value As eBoolean)
            ' Compares DisconEmployee with 0 or 1. None keeps rows of both kinds.
            Select Case Value
                Case eBoolean.No : fsFindDisconEmployee = " AND DisconEmployee = 0 "
                Case eBoolean.Yes : fsFindDisconEmployee = " AND DisconEmployee = 1 "
                Case Else : fsFindDisconEmployee = ""
            End Select
        End Set
    End Property

#End Region

#Region "GRID SQL STATEMENT FOR VIEW: Filter_Emplooyee_ID"

    ''' <summary>
    ''' RowFilter pieces for the in-memory DataView. Only the EmployeeID piece has no leading AND,
    ''' so it is always placed first in the combined filter.
    ''' </summary>
    Dim vsFilterEmployeeID, vsFilterCountryID, vsFilterEmployeeNo, vsFilterFullName As String

    Public WriteOnly Property ViewByEmployeeID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or a negative value falls back to every positive ID, never to no filter at all.
            If Value > 0 Then
                vsFilterEmployeeID = "EmployeeID = " & Value.ToString
            Else
                vsFilterEmployeeID = "EmployeeID >0 "
            End If
            Call sbrViewEmployee()
        End Set
    End Property

    Public WriteOnly Property ViewByCountryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                ' Each ViewBy setter refilters the loaded rows at once through sbrViewEmployee,
                ' unlike the FindBy setters, which wait for LoadEmployee.
                vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                vsFilterCountryID = ""
            End If
            Call sbrViewEmployee()
        End Set
    End Property

    Public WriteOnly Property ViewByEmployeeNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' The regex wraps each [, ], * and % in brackets before quotes are doubled, so the
                ' typed text is matched as a substring anywhere in EmployeeNo. For example, 10%
                ' becomes "EmployeeNo LIKE '%10[%]%'".
                vsFilterEmployeeNo = " AND EmployeeNo LIKE '%" & Replace(System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]"), "'", "''") & "%' "
            Else
                vsFilterEmployeeNo = ""
            End If
            Call sbrViewEmployee()
        End Set
    End Property

    Public WriteOnly Property ViewByFullName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Same substring filter as ViewByEmployeeNo, with the same escaping, applied to
                ' FullName.
                vsFilterFullName = " AND FullName LIKE '%" & Replace(System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]"), "'", "''") & "%' "
            Else
                vsFilterFullName = ""
            End If
            Call sbrViewEmployee()
        End Set
    End Property

    ''' <summary>
    ''' Skips the rebind when the combined filter is already set on the bound view, so repeated
    ''' setters with unchanged values cost nothing. Otherwise the grid is unbound while RowFilter
    ''' changes and then bound to the same view again.
    ''' </summary>
    Private Sub sbrViewEmployee()
        If dvEmployeePosition.RowFilter = vsFilterEmployeeID & vsFilterCountryID & vsFilterEmployeeNo & vsFilterFullName AndAlso Me.DataSource Is dvEmployeePosition Then Exit Sub
        Me.DataSource = Nothing
        dvEmployeePosition.RowFilter = vsFilterEmployeeID & vsFilterCountryID _
                                     & vsFilterEmployeeNo & vsFilterFullName
        Me.DataSource = dvEmployeePosition
    End Sub

#End Region

#Region "SORT ASC_DESC: SortBy"

    ''' <summary>
    ''' ORDER BY text for the next LoadEmployee. The constructor sets it to EmployeeNo, which
    ''' matches the default value 0 of _SortBy.
    ''' </summary>
    Dim osSortEmployee As String

    Public Enum eSortOrder
        EmployeeNo
        EmployeeNo_DESC
        FullName
        FullName_DESC
        DateJoin
        DateJoin_DESC
    End Enum

    Dim _SortBy As eSortOrder
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            ' A value outside the enum leaves osSortEmployee unchanged while _SortBy still stores
            ' the new value.
            _SortBy = Value
            Select Case Value
                Case eSortOrder.EmployeeNo : osSortEmployee = " EmployeeNo "
                Case eSortOrder.EmployeeNo_DESC : osSortEmployee = " EmployeeNo DESC "
                Case eSortOrder.FullName : osSortEmployee = " FullName "
                Case eSortOrder.FullName_DESC : osSortEmployee = " FullName DESC "
                Case eSortOrder.DateJoin : osSortEmployee = " DateJoin "
                Case eSortOrder.DateJoin_DESC : osSortEmployee = " DateJoin DESC "
            End Select
        End Set
    End Property

#End Region

#Region "SHOW COLUMN: Grid Style "

    Dim GridStyle As String
    Dim csColumn As String
    Dim _ShowColumn As eGridStyle
    ''' <summary>
    ''' Replaces any earlier table style with a new one mapped to dtEmployee. Every column starts at
    ''' width 0, and only the chosen group is widened, based on the grid's width at the moment of
    ''' the call. Later resizing has no effect until ShowColumn is set again.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            Me.TableStyles.Clear()
            Dim aTextColumn1, aTextColumn2, aTextColumn3, aTextColumn4, aTextColumn5, aTextColumn6 As DataGridTextBoxColumn
            Dim aTextColumn7, aTextColumn8, aTextColumn9, aTextColumn10, aTextColumn11 As DataGridTextBoxColumn
            Dim aBoolColumn1, aBoolColumn2 As DataGridBoolColumn
            'STANDARD: IGNORE COLUMNS IN DATASET WHICH NOT CORRESPONDING WITH THE IGNORE COLUMS IN DATAGRIDSTYLE
            'Even if IGNORE COLUMS CORRESPONDED WITH COLUMNS IN DATASET
            'IF TABLESTYLE WAS CREATED BY CODE
            'GOT THEM SHOWN ON DATAGRID IF THEY SET WIDHT # 0

            'Create a new TableStyle.
            Dim aTableStyle As New DataGridTableStyle()
            'Set the relevant properties of the TableStyle.
            With aTableStyle
                ' Must equal the table name passed to Fill, or the style does not apply to the
                ' bound data.
                .MappingName = "dtEmployee"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            'Set the Individual Columns.

            'Defines the Iidentity ID on DataGridStyle, needn't displayed, width = 0
            aTextColumn1 = New DataGridTextBoxColumn()
            With aTextColumn1
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With

            aTextColumn2 = New DataGridTextBoxColumn()
            With aTextColumn2
                .MappingName = "PersonID"
                .HeaderText = "PerID"
                .Width = 0
            End With

            'Defines the Iidentity ID on DataGridStyle, needn't displayed, width = 0
            aTextColumn3 = New DataGridTextBoxColumn()
            With aTextColumn3
                .MappingName = "CityID"
                .HeaderText = "CtyID"
                .Width = 0
            End With

            aTextColumn4 = New DataGridTextBoxColumn()
            With aTextColumn4
                .MappingName = "StateID"
                .HeaderText = "StaID"
                .Width = 0
            End With

            'Defines the Iidentity ID on DataGridStyle, needn't displayed, width = 0
            aTextColumn5 = New DataGridTextBoxColumn()
            With aTextColumn5
                .MappingName = "CountryID"
                .HeaderText = "CouID"
                .Width = 0
            End With

            aTextColumn6 = New DataGridTextBoxColumn()
            With aTextColumn6
                .MappingName = "CommunicationID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            aTextColumn7 = New DataGridTextBoxColumn()
            With aTextColumn7
                .MappingName = "SaluteID"
                .HeaderText = "SltID"
                .Width = 0
            End With

            'Defines the Iidentity ID on DataGridStyle, needn't displayed, width = 0
            aTextColumn8 = New DataGridTextBoxColumn()
            With aTextColumn8
                .MappingName = "GenderID"
                .HeaderText = "SexID"
                .Width = 0
            End With

            'Defines the Iidentity ID on DataGridStyle, needn't displayed, width = 0
            aTextColumn9 = New DataGridTextBoxColumn()
            With aTextColumn9
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            aTextColumn10 = New DataGridTextBoxColumn()
            With aTextColumn10
                .MappingName = "EmployeeNo"
                .HeaderText = "Emp No"
                .Width = 0
            End With

            aTextColumn11 = New DataGridTextBoxColumn()
            With aTextColumn11
                .MappingName = "FullName"
                .HeaderText = "Full Name"
                .Width = 0
            End With
            Dim aTextColumn12 As New DataGridTextBoxColumn
            With aTextColumn12
                .MappingName = "SaluteName"
                .HeaderText = "Title"
                .Width = 0
            End With

            Dim aTextColumn13 As New DataGridTextBoxColumn
            With aTextColumn13
                .MappingName = "GivenName"
                .HeaderText = "Given Name"
                .Width = 0
            End With

            Dim aTextColumn14 As New DataGridTextBoxColumn
            With aTextColumn14
                .MappingName = "Surname"
                .HeaderText = "Surname"
                .Width = 0
            End With

            Dim aTextColumn15 As New DataGridTextBoxColumn
            With aTextColumn15
                .MappingName = "UserName"
                .HeaderText = "User Name"
                .Width = 0
            End With

            Dim aTextColumn16 As New DataGridTextBoxColumn
            With aTextColumn16
                .MappingName = "GenderName"
                .HeaderText = "Gender"
                .Width = 0
            End With

            Dim aTextColumn17 As New DataGridTextBoxColumn
            With aTextColumn17
                .MappingName = "IdentityNo"
                .HeaderText = "Identity No"
                .Width = 0
            End With

            Dim aTextColumn18 As New DataGridTextBoxColumn
            With aTextColumn18
                .MappingName = "DateBirth"
                .HeaderText = "Date Birth"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            Dim aTextColumn19 As New DataGridTextBoxColumn
            With aTextColumn19
                .MappingName = "DateJoin"
                .HeaderText = "Date Join"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            Dim aTextColumn20 As New DataGridTextBoxColumn
            With aTextColumn20
                .MappingName = "DateLeft"
                .HeaderText = "Date Left"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
                ' A null DateLeft is shown as blank instead of the grid's default null text.
                .NullText = ""
            End With

            Dim aTextColumn21 As New DataGridTextBoxColumn
            With aTextColumn21
                .MappingName = "Place"
                .HeaderText = "Place"
                .Width = 0
            End With

            Dim aTextColumn22 As New DataGridTextBoxColumn
            With aTextColumn22
                .MappingName = "PostalCode"
                .HeaderText = "P.Code"
                .Width = 0
            End With

            Dim aTextColumn23 As New DataGridTextBoxColumn
            With aTextColumn23
                .MappingName = "CityName"
                .HeaderText = "City"
                .Width = 0
            End With

            Dim aTextColumn24 As New DataGridTextBoxColumn
            With aTextColumn24
                .MappingName = "StateName"
                .HeaderText = "State"
                .Width = 0
            End With

            Dim aTextColumn25 As New DataGridTextBoxColumn
            With aTextColumn25
                .MappingName = "CountryName"
                .HeaderText = "Country"
                .Width = 0
            End With

            Dim aTextColumn26 As New DataGridTextBoxColumn
            With aTextColumn26
                .MappingName = "PhoneNo"
                .HeaderText = "Tel No"
                .Width = 0
            End With

            Dim aTextColumn27 As New DataGridTextBoxColumn
            With aTextColumn27
                .MappingName = "FaxNo"
                .HeaderText = "Fax No"
                .Width = 0
            End With

            Dim aTextColumn28 As New DataGridTextBoxColumn
            With aTextColumn28
                .MappingName = "HandPhone"
                .HeaderText = "Hand Phone"
                .Width = 0
            End With

            Dim aTextColumn29 As New DataGridTextBoxColumn
            With aTextColumn29
                .MappingName = "Email"
                .HeaderText = "Email"
                .Width = 0
            End With

            Dim aTextColumn30 As New DataGridTextBoxColumn
            With aTextColumn30
                .MappingName = "WebSite"
                .HeaderText = "Web Site"
                .Width = 0
            End With

            Dim aTextColumn31 As New DataGridTextBoxColumn
            With aTextColumn31
                .MappingName = "EmergencyContact"
                .HeaderText = "Emergency"
                .Width = 0
            End With

            Dim aTextColumn32 As New DataGridTextBoxColumn
            With aTextColumn32
                .MappingName = "ContactPerson"
                .HeaderText = "Contact Person"
                .Width = 0
            End With

            Dim aTextColumn33 As New DataGridTextBoxColumn
            With aTextColumn33
                .MappingName = "EmployeeNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            Dim aTextColumn34 As New DataGridTextBoxColumn
            With aTextColumn34
                .MappingName = "PersonNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            Dim aTextColumn35 As New DataGridTextBoxColumn
            With aTextColumn35
                .MappingName = "MailAddress"
                .HeaderText = "Mailing Address"
                .Width = 0
            End With

            Dim aTextColumn36 As New DataGridTextBoxColumn
            With aTextColumn36
                .MappingName = "AddressFormat"
                .HeaderText = "Fmt"
                .Width = 0
            End With

            aBoolColumn1 = New DataGridBoolColumn()
            With aBoolColumn1
                .MappingName = "DisconPerson"
                .HeaderText = "Left"
                .Width = 0
            End With

            aBoolColumn2 = New DataGridBoolColumn()
            With aBoolColumn2
                .MappingName = "DisconEmployee"
                .HeaderText = "Left"
                .Width = 0
            End With

            Dim aTextColumn41 As New DataGridTextBoxColumn
            With aTextColumn41
                .MappingName = "EmployeePhoto"
                .HeaderText = "Employee Photo"
                .Width = 0
            End With

            Dim aTextColumn42 As New DataGridTextBoxColumn
            With aTextColumn42
                .MappingName = "Signature"
                .HeaderText = "Signature"
                .Width = 0
            End With

            Dim aGridColumnStylesCollection As System.Windows.Forms.GridColumnStylesCollection = aTableStyle.GridColumnStyles

            With aGridColumnStylesCollection
                Select Case _ShowColumn
                    Case eGridStyle.Particular_Auto
                        aTextColumn11.Width = 200
                        ' Particular_Auto gives FullName 200 and the DisconEmployee check column
                        ' 40. It shares the rest, after the row header, as 15/15/15/10/10/10/25
                        ' percent, which adds up to the whole. At width 800 the remainder is
                        ' 800-57-200-40 = 503, so EmployeeNo gets 75 and EmployeeNote gets 126
                        ' after conversion to Integer.
                        aTextColumn10.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.15
                        aTextColumn17.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.15
                        aTextColumn16.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.15
                        aTextColumn18.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.1
                        aTextColumn19.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.1
                        aTextColumn20.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.1
                        aTextColumn33.Width = (Me.Width - iRowHeaderWidth - 200 - 40) * 0.25
                        With aBoolColumn2
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.Location_Auto
                        aTextColumn11.Width = 200
                        ' Location_Auto shares Width-57-200 as 30/10/20/20/20 percent, with no
                        ' check column. At width 800 that remainder is 543, giving Place 163 and
                        ' PostalCode 54.
                        aTextColumn21.Width = (Me.Width - iRowHeaderWidth - 200) * 0.3
                        aTextColumn22.Width = (Me.Width - iRowHeaderWidth - 200) * 0.1
                        aTextColumn23.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        aTextColumn24.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        aTextColumn25.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2


                    Case eGridStyle.Contact_Auto
                        aTextColumn11.Width = 200
                        ' Contact_Auto splits the same remainder over seven columns whose
                        ' fractions also add up to 1. At width 800, the 0.15 columns get 81 and
                        ' the 0.125 columns get 68 each.
                        aTextColumn26.Width = (Me.Width - iRowHeaderWidth - 200) * 0.15
                        aTextColumn27.Width = (Me.Width - iRowHeaderWidth - 200) * 0.125
                        aTextColumn29.Width = (Me.Width - iRowHeaderWidth - 200) * 0.15
                        aTextColumn28.Width = (Me.Width - iRowHeaderWidth - 200) * 0.125
                        aTextColumn30.Width = (Me.Width - iRowHeaderWidth - 200) * 0.15
                        aTextColumn31.Width = (Me.Width - iRowHeaderWidth - 200) * 0.15
                        aTextColumn32.Width = (Me.Width - iRowHeaderWidth - 200) * 0.15


                End Select

                ' The Add order fixes the positions that TransferToVariable reads. The
                ' OrganizationID style is not among those added, so positions go from GenderID at
                ' 7 straight to FullName at 8.
                .Add(aTextColumn1)
                .Add(aTextColumn2)
                .Add(aTextColumn3)
                .Add(aTextColumn4)
                .Add(aTextColumn5)
                .Add(aTextColumn6)
                .Add(aTextColumn7)
                .Add(aTextColumn8)
                .Add(aTextColumn11)
                .Add(aTextColumn10)
                .Add(aTextColumn17)
                .Add(aTextColumn16)
                .Add(aTextColumn13)
                .Add(aTextColumn14)
                .Add(aTextColumn12)
                .Add(aTextColumn18)
                .Add(aTextColumn19)
                .Add(aTextColumn20)
                .Add(aTextColumn21)
                .Add(aTextColumn22)
                .Add(aTextColumn23)
                .Add(aTextColumn24)
                .Add(aTextColumn25)
                .Add(aTextColumn26)
                .Add(aTextColumn27)
                .Add(aTextColumn29)
                .Add(aTextColumn28)
                .Add(aTextColumn30)
                .Add(aTextColumn31)
                .Add(aTextColumn32)
                .Add(aTextColumn33)
                .Add(aTextColumn34)
                .Add(aTextColumn35)
                .Add(aTextColumn36)
                .Add(aTextColumn15)
                .Add(aBoolColumn2)
                .Add(aBoolColumn1)
                .Add(aTextColumn41)
                .Add(aTextColumn42)
            End With
            ' Only this new style remains, because TableStyles was cleared at the start of the
            ' setter.
            Me.TableStyles.Add(aTableStyle)
        End Set
    End Property

#End Region

End Class
