''' <summary>
''' Queries the vTransact_Remittance view and shows the result in this grid, then copies the
''' selected row into public fields for callers to read. Callers set the FindBy, date and SortBy
''' properties, which only store SQL fragments, and then call LoadRemittance to join those fragments
''' into one SELECT and refill the bound dataset. ShowColumn builds the column style, and its column
''' order fixes the cell indexes that TransferToVariable reads, so it must be set before rows are
''' transferred. The three transaction-date setters share one period fragment, and each one clears
''' the bounds the others stored.
''' </summary>
Public Class RemittanceGrid

#Region "Remittance Grid in General"

#Region "grid data"

#Region "General Remittance Grid"

#Region "vbTrnAb"


    Dim MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Row count of the last fill, exposed through RowCount; it is 0 after a failed fill.
    ''' </summary>
    Dim iRowCount As Integer
    ''' <summary>
    ''' Row index captured by the last TransferToVariable call; it is -1 when the grid had no
    ''' current row.
    ''' </summary>
    Dim iRowIndex As Integer
    ''' <summary>
    ''' Is True except while LoadRemittance is refilling the grid, so code that reads NotLoadDataSet
    ''' can tell whether a reload is in progress.
    ''' </summary>
    Dim _NotLoadDataSet As Boolean = True


#End Region
#Region "Remittance vbTrnAb or Remittance vbTrnAbPlus"

    ''' <summary>
    ''' Value type of the write-only Designing property, which maps No to False and any other value
    ''' to True in bDesign.
    ''' </summary>
    Enum eDesign
        No
        Yes
    End Enum

    Dim _Designing As eDesign
    Dim bDesign As Boolean

    ''' <summary>
    ''' Connection string rebuilt from the suite's shared login settings on every fill.
    ''' </summary>
    Dim sEagleControlString As String
    ''' <summary>
    ''' View over the filled table that the grid is bound to; each fill replaces it with a new view.
    ''' </summary>
    Dim dvRemittance As New DataView
    ''' <summary>
    ''' Holds the single table "dtRemittance_Transact", which is cleared and refilled on each load
    ''' and exposed through the DataSet property.
    ''' </summary>
    Dim dsRemittance As New DataSet
    ''' <summary>
    ''' Pixel allowance for the row header, taken off the control width before the flexible columns
    ''' share out the rest.
    ''' </summary>
    Dim iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Fields filled by TransferToVariable from the current grid row. Id fields fall back to 0,
    ''' organisation ids to -1, dates to today and texts to "" when there is nothing to copy.
    ''' </summary>
    Public piRemitID As Integer
    Public piFromTransactID As Integer
    Public piFromCompanyID As Integer
    Public piToTransactID As Integer
    Public piToCompanyID As Integer
    Public piCompanyID As Integer
    Public piPersonID As Integer
    Public piFromAccountID As Integer
    Public piFromOrgID As Integer
    Public piToAccountID As Integer
    Public piToOrgID As Integer

    Public psFromAccountCodeNo As String
    Public psFromTransactNo As String
    Public psFromTransactDescription As String

    Public psToAccountCodeNo As String
    Public psToTransactNo As String
    Public psToTransactDescription As String

    Public ptTransactRemitNote As String
    Public pyFromTransactDate As Date
    Public pyToTransactDate As Date
    Public pdFromTransactDebit As Decimal
    Public pdFromTransactCredit As Decimal
    Public pdTransactCredit As Decimal
    Public pbChequeOut As Boolean

#Region "FindBy"

    ''' <summary>
    ''' WHERE-clause fragments, one per filter property, joined in this order after "WHERE". Every
    ''' fragment except the FromTransactID one starts with AND, so that one must never be empty.
    ''' </summary>
    Dim fsFindFromTransactID As String
    Dim fsFindRemitID As String
    Dim fsFindFromAccID As String
    Dim fsFindFromComID As String
    Dim fsFindFromORGANIZATION_ID As String
    Dim fsFindToAccID As String
    Dim fsFindToComID As String
    Dim fsFindToORGANIZATION_ID As String
    Dim fsFindContra As String
    Dim fsFindTransactPeriod As String
#End Region

#End Region
#Region "osSortRemit"
    ''' <summary>
    ''' ORDER BY fragment written by SortBy.
    ''' </summary>
    Dim osSortRemit As String
    ''' <summary>
    ''' Sort choice stored by SortBy; the query actually uses osSortRemit, not this value.
    ''' </summary>
    Dim _SortBy As eSortOrder
    Enum eSortOrder
        TransactDate
        TransactDate_Desc
        TransactID
        TransactID_Desc
        TransactNo
        TransactNo_Desc
        TransactDateID
        TransactDateID_Desc
    End Enum

    Dim GridStyle, csColumn As String
    Dim _ShowColumn As eGridStyle
    ''' <summary>
    ''' Column layouts that ShowColumn can build; Remittance_Auto is the only one.
    ''' </summary>
    Enum eGridStyle
        Remittance_Auto
    End Enum

    ''' <summary>
    ''' Three-way filter value for FindByContra: Yes and No add a Contra test, and None leaves the
    ''' test out.
    ''' </summary>
    Enum eBoolean
        None
        Yes
        No
    End Enum

#End Region

#End Region

#End Region

#End Region  'REGION data


    ''' <summary>
    ''' InitializeComponent runs first so that the designer-set members exist before the query
    ''' defaults are set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The WHERE clause starts with this fragment, so it needs a default before the first load.
        ' By default only rows with a positive FromTransactID are returned.
        fsFindFromTransactID = " FromTransactID > 0 "
        ' This default sort matches eSortOrder.TransactID and stays in force until SortBy is set.
        osSortRemit = " FromTransactID "
    End Sub

    ''' <summary>
    ''' Runs the query built from the current filter and sort fragments and rebinds the grid. Filter
    ''' or sort changes have no effect until this is called.
    ''' </summary>
    Public Sub LoadRemittance()
        ' Lowered for the duration of the fill so that anything triggered by the rebinding can
        ' check NotLoadDataSet and see that a load is in progress.
        _NotLoadDataSet = False
        'load general remittance form table dtRemittance
        sbrFillRemittanceGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the public fields. ShowColumn must already have set up the
    ''' column order that the cell indexes depend on.
    ''' </summary>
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

    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsRemittance
        End Get
    End Property
    ''' <summary>
    ''' Is False only while LoadRemittance is running.
    ''' </summary>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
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
    ''' Builds the connection string from the suite's login mode, composes the SELECT from the
    ''' stored fragments, and fills the dataset. The grid is then bound to a fresh view over the
    ''' result.
    ''' </summary>
    Private Sub sbrFillRemittanceGrid()
        'create command from sql string and connection string
        'INITIALIZE CONNECTION STRING
        If mdiBusinessSuite2.USER_ID = "" Then
            'login windows authentication
            sEagleControlString = "Server=" & _
                                  mdiBusinessSuite2.SERVER_NAME & _
                                  ";DataBase =" & _
                                  mdiBusinessSuite2.DATABASE & _
                                  ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            'login sql authentication
            sEagleControlString = "Server=" & _
                                  mdiBusinessSuite2.SERVER_NAME & _
                                  "; DataBase =" & _
                                  mdiBusinessSuite2.DATABASE & _
                                  "; User ID=sa; Password=" & _
                                  mdiBusinessSuite2.SA_PASSWORD & _
                                  "; "
        Else
            'login sql authentication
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

        ' The data adapter opens and closes this connection itself during Fill, so it is never
        ' opened explicitly here.
        Dim oConnection As New System.Data.SqlClient.SqlConnection(sEagleControlString)
        ' The fragments are joined in field order. For example, with defaults and FindByRemitID =
        ' -3, the query reads "WHERE FromTransactID > 0 AND RemitID > 0 ORDER BY FromTransactID".
        Dim sCommand As String = "SELECT * FROM vTransact_Remittance WHERE " & fsFindFromTransactID & fsFindRemitID & fsFindFromAccID & fsFindFromComID & fsFindFromORGANIZATION_ID & fsFindToAccID & fsFindToComID & fsFindToORGANIZATION_ID & fsFindContra & fsFindTransactPeriod & " ORDER BY " & osSortRemit
        Dim adapter As New System.Data.SqlClient.SqlDataAdapter(sCommand, oConnection)
        ' The grid is unbound before the dataset is cleared, so it never displays a table that is
        ' being emptied and refilled.
        Me.DataSource = Nothing
        dsRemittance.Clear() 'clear dataset
        'fill table dtRemittance in dataset
        Try
            ' The table name must match the MappingName in ShowColumn, otherwise the column style
            ' does not apply to the filled table.
            adapter.Fill(dsRemittance, "dtRemittance_Transact")
            ' RowCount takes the new count on a successful fill. After an error the dataset is
            ' already cleared, so it is set to 0.
            iRowCount = dsRemittance.Tables("dtRemittance_Transact").Rows.Count
            ' A new view is built over the refilled table, and this replaces the reference that
            ' sbrViewRemittance binds.
            dvRemittance = New DataView(dsRemittance.Tables("dtRemittance_Transact"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvRemittance.AllowNew = False
            ' Rebinding raises the grid's data-source events, which is why _NotLoadDataSet is
            ' still False at this point.
            Me.DataSource = dvRemittance
        Catch ex As Exception
            iRowCount = 0
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads cells by column-style index in the order ShowColumn adds them: 0 FromTransactID, 1
    ''' RemitID, 2 to 10 the ids, 11 to 17 the "from" details, 18 to 23 the "to" details, 24 and 25
    ''' the notes, and 26 ChequeOut.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        'if grid have no record, make all variable for transact remittance by default value 
        iRowIndex = CurrentRowIndex
        If iRowIndex >= 0 Then
            'if fromtransactid is not null
            'there is record in this grid,so make variable of remittance equal to value column in the grid
            If Not IsDBNull(Item(iRowIndex, 0)) Then
                ' With only one grid style there is only the Case Else branch; a new layout with a
                ' different column order would need its own index mapping here.
                Select Case _ShowColumn
                    Case Else
                        piFromTransactID = Item(iRowIndex, 0)
                        piFromAccountID = Item(iRowIndex, 2)
                        piFromCompanyID = Item(iRowIndex, 3)
                        piFromOrgID = Item(iRowIndex, 4)
                        piCompanyID = Item(iRowIndex, 5)
                        piPersonID = Item(iRowIndex, 6)

                        ' The date, text and decimal cells are assigned directly, so these columns
                        ' must not be null in the view.
                        pyFromTransactDate = Item(iRowIndex, 11)
                        psFromTransactNo = Item(iRowIndex, 12)
                        psFromTransactDescription = Item(iRowIndex, 13)
                        psFromAccountCodeNo = Item(iRowIndex, 14)

                        pdFromTransactDebit = Item(iRowIndex, 16)
                        pdFromTransactCredit = Item(iRowIndex, 17)

                        ' A null RemitID means the source transaction has not been remitted yet,
                        ' so the "to" fields get defaults.
                        If Not IsDBNull(Item(iRowIndex, 1)) Then
                            piRemitID = Item(iRowIndex, 1)
                            piToTransactID = Item(iRowIndex, 7)
                            piToAccountID = Item(iRowIndex, 8)
                            piToCompanyID = Item(iRowIndex, 9)
                            piToOrgID = Item(iRowIndex, 10)
                            pyToTransactDate = Item(iRowIndex, 18)
                            psToTransactNo = Item(iRowIndex, 19)
                            psToTransactDescription = Item(iRowIndex, 20)
                            psToAccountCodeNo = Item(iRowIndex, 21)
                            pdTransactCredit = Item(iRowIndex, 23)
                            ptTransactRemitNote = Item(iRowIndex, 25)
                        Else
                            piRemitID = 0
                            piToTransactID = 0
                            piToAccountID = 0
                            piToCompanyID = 0
                            ' Organisation ids default to -1 instead of 0, unlike the other ids.
                            piToOrgID = -1
                            pyToTransactDate = Today
                            psToTransactNo = ""
                            psToTransactDescription = ""
                            psToAccountCodeNo = ""
                            pdTransactCredit = 0D
                            ' With no remittance there is no RemitNote, so the note is taken from
                            ' the source transaction's note in column 24.
                            ptTransactRemitNote = Item(iRowIndex, 24)
                        End If
                        ' ChequeOut is read in both branches, so column 26 has to hold a non-null
                        ' Boolean.
                        pbChequeOut = Item(iRowIndex, 26)
                End Select
            Else
                'there is no record in this grid,so set all variable to default value for add
                piRemitID = 0
                piFromTransactID = 0
                piFromAccountID = 0
                piFromCompanyID = 0
                piFromOrgID = -1
                piCompanyID = 0
                piPersonID = 0
                piToTransactID = 0
                piToAccountID = 0
                piToCompanyID = 0
                piToOrgID = -1
                pyFromTransactDate = Today
                psFromTransactNo = ""
                psFromTransactDescription = ""
                psFromAccountCodeNo = ""
                pdFromTransactDebit = 0D
                pdFromTransactCredit = 0D
                pyToTransactDate = Today
                psToTransactNo = ""
                psToTransactDescription = ""
                psToAccountCodeNo = ""
                pdTransactCredit = 0D
                ptTransactRemitNote = ""
                pbChequeOut = False
            End If
        Else
            'if there is no row in the grid, return value all variable to default value
            piRemitID = 0
            piFromTransactID = 0
            piFromAccountID = 0
            piFromCompanyID = 0
            piFromOrgID = -1
            piCompanyID = 0
            piPersonID = 0
            piToTransactID = 0
            piToAccountID = 0
            piToCompanyID = 0
            piToOrgID = -1
            pyFromTransactDate = Today
            psFromTransactNo = ""
            psFromTransactDescription = ""
            psFromAccountCodeNo = ""
            pdFromTransactDebit = 0D
            pdFromTransactCredit = 0D
            pyToTransactDate = Today
            psToTransactNo = ""
            psToTransactDescription = ""
            psToAccountCodeNo = ""
            pdTransactCredit = 0D
            ptTransactRemitNote = ""
            pbChequeOut = False
        End If
    End Sub

#Region "sbrViewRemittance for remittance receive "
    ''' <summary>
    ''' Rebinds the grid to the current view without querying again.
    ''' </summary>
    Private Sub sbrViewRemittance()
        'make the grid show the remittance dataview 
        DataSource = dvRemittance
    End Sub

#End Region


    ''' <summary>
    ''' Filter codes: 0 keeps FromTransactID &gt; 0, -2 matches only 0, -3 matches 0 and above, and
    ''' any other value matches that exact id. The fragment is never empty because the WHERE clause
    ''' starts with it.
    ''' </summary>
    WriteOnly Property FindByFromTransactID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFromTransactID = " FromTransactID > 0 "
                Case -2
                    fsFindFromTransactID = " FromTransactID = 0 "
                Case -3
                    fsFindFromTransactID = " FromTransactID >= 0 "
                Case Else
                    fsFindFromTransactID = " FromTransactID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The same filter codes as the other id filters: 0 removes the test, -2 matches RemitID = 0,
    ''' -3 matches any positive RemitID, and any other value matches that exact id.
    ''' </summary>
    WriteOnly Property FindByRemitID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindRemitID = ""
                Case -2
                    fsFindRemitID = " AND RemitID = 0 "
                Case -3
                    fsFindRemitID = " AND RemitID > 0 "
                Case Else
                    fsFindRemitID = " AND RemitID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 drops the filter, -2 matches 0, -3 matches any positive id, and any other value matches
    ''' exactly.
    ''' </summary>
    WriteOnly Property FindByFromAccID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFromAccID = ""
                Case -2
                    fsFindFromAccID = " AND FromAccountID =0 "
                Case -3
                    fsFindFromAccID = " AND FromAccountID >0 "
                Case Else
                    fsFindFromAccID = " AND FromAccountID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 drops the filter, -2 matches 0, -3 matches any positive id, and any other value matches
    ''' exactly.
    ''' </summary>
    WriteOnly Property FindByFromComID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFromComID = ""
                Case -2
                    fsFindFromComID = " AND FromComID =0 "
                Case -3
                    fsFindFromComID = " AND FromComID >0 "
                Case Else
                    fsFindFromComID = " AND FromComID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other id filters, 0 here is a real value, because the first Case catches every
    ''' non-negative number. Only -2 drops the filter, -3 matches positive ids, and any other
    ''' negative value matches exactly.
    ''' </summary>
    WriteOnly Property FindByFromORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                ' Because Case Is >= 0 is tested first, 0 yields " AND FromOrgID = 0 " instead of
                ' an empty filter.
                Case Is >= 0
                    fsFindFromORGANIZATION_ID = " AND FromOrgID = " & Value
                Case -2
                    fsFindFromORGANIZATION_ID = ""
                Case -3
                    fsFindFromORGANIZATION_ID = " AND FromOrgID >0 "
                ' The remaining negatives, such as -1 (the default organisation id in
                ' TransferToVariable), become an exact match.
                Case Else
                    fsFindFromORGANIZATION_ID = " AND FromOrgID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 drops the filter, -2 matches 0, -3 matches any positive id, and any other value matches
    ''' exactly.
    ''' </summary>
    WriteOnly Property FindByToAccID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindToAccID = ""
                Case -2
                    fsFindToAccID = " AND ToAccountID =0 "
                Case -3
                    fsFindToAccID = " AND ToAccountID >0 "
                Case Else
                    fsFindToAccID = " AND ToAccountID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 drops the filter, -2 matches 0, -3 matches any positive id, and any other value matches
    ''' exactly.
    ''' </summary>
    WriteOnly Property FindByToComID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindToComID = ""
                Case -2
                    fsFindToComID = " AND ToComID =0 "
                Case -3
                    fsFindToComID = " AND ToComID >0 "
                Case Else
                    fsFindToComID = " AND ToComID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Follows the same scheme as FindByFromORGANIZATION_ID: non-negative values match exactly, -2
    ''' drops the filter, and -3 matches positive ids.
    ''' </summary>
    WriteOnly Property FindByToORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is >= 0
                    fsFindToORGANIZATION_ID = " AND ToOrgID = " & Value
                Case -2
                    fsFindToORGANIZATION_ID = ""
                Case -3
                    fsFindToORGANIZATION_ID = " AND ToOrgID >0 "
                Case Else
                    fsFindToORGANIZATION_ID = " AND ToOrgID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' None and any value outside Yes and No remove the Contra condition.
    ''' </summary>
    WriteOnly Property FindByContra() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No : fsFindContra = " AND Contra = 0 "
                Case eBoolean.Yes : fsFindContra = " AND Contra = 1 "
                Case Else : fsFindContra = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Single-day filter value; it is cleared by either range setter.
    ''' </summary>
    Dim _FindByTransactDate As Date
    WriteOnly Property FindByTransactDate() As Date
        Set(ByVal Value As Date)
            _FindByTransactDate = Value
            ' Date.MinValue, which is also what New Date gives, means no date filter. Any other
            ' value filters to that single day, ignoring its time part.
            If Value <> Date.MinValue Then fsFindTransactPeriod = " AND FromTransactDate = '" & Value.Date.ToString("yyy-MM-dd") & "'" Else fsFindTransactPeriod = ""
            'reset FindFromTransactDate to empty by allocate value empty
            _FindFromTransactDate = New Date
            _FindTillTransactDate = New Date
        End Set
    End Property

    ''' <summary>
    ''' Lower bound of the date range; it is set to a far-past constant when only the upper bound is
    ''' given.
    ''' </summary>
    Dim _FindFromTransactDate As Date
    WriteOnly Property FindFromTransactDate() As Date
        Set(ByVal Value As Date)
            _FindFromTransactDate = Value
            If Value <> Date.MinValue Then
                'Until_Date is less than From_Date, make the grid not show any receive item
                If _FindTillTransactDate < _FindFromTransactDate Then
                    ' An unset till bound becomes a far-future constant, making the range
                    ' open-ended upward. A till bound that is earlier is raised to the from date,
                    ' leaving a one-day range.
                    If _FindTillTransactDate = Date.MinValue Then
                        'set till date to far future date
                        _FindTillTransactDate = #12/31/2078#
                    Else
                        'set _FromDate equal to _TillDate
                        _FindTillTransactDate = _FindFromTransactDate
                    End If
                End If
                ' BETWEEN includes both ends, so equal bounds select exactly one day.
                fsFindTransactPeriod = " AND FromTransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindTransactPeriod = ""
            End If

            'reset transact date to empty by allocating empty value
            _FindByTransactDate = New Date
        End Set
    End Property

    ''' <summary>
    ''' Upper bound of the date range; it is set to a far-future constant when only the lower bound
    ''' is given.
    ''' </summary>
    Dim _FindTillTransactDate As Date
    WriteOnly Property FindTillTransactDate() As Date
        Set(ByVal Value As Date)
            _FindTillTransactDate = Value
            If Value <> Date.MinValue Then
                'FromDate is more than TillDate, make the grid not show any receive item
                If _FindFromTransactDate > _FindTillTransactDate OrElse _FindFromTransactDate = Date.MinValue Then
                    ' The from bound is unset or later than the new till date. If it was never set, it is
                    ' pushed far into the past to make an open-ended range. Otherwise it is
                    ' lowered to the till date, so the range becomes that one day.
                    If _FindFromTransactDate = Date.MinValue Then
                        'set FromDate to far past
                        _FindFromTransactDate = #1/1/1920#
                    Else
                        'set FromDate equal to TillDate 
                        _FindFromTransactDate = _FindTillTransactDate
                    End If
                End If
                ' This setter and FindFromTransactDate write the same fragment, so the most recent
                ' setter decides the period, using both stored bounds.
                fsFindTransactPeriod = " AND FromTransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindTransactPeriod = ""
            End If

            'reset transact date to empty by allocating empty value
            _FindByTransactDate = New Date
        End Set
    End Property

    ''' <summary>
    ''' Each choice maps to an ORDER BY fragment, which takes effect on the next LoadRemittance.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.TransactDate
                    osSortRemit = " FromTransactDate "
                Case eSortOrder.TransactDate_Desc
                    osSortRemit = " FromTransactDate DESC "
                Case eSortOrder.TransactID
                    osSortRemit = " FromTransactID "
                Case eSortOrder.TransactID_Desc
                    osSortRemit = " FromTransactID DESC "
                Case eSortOrder.TransactNo
                    osSortRemit = " FromTransactNo "
                Case eSortOrder.TransactNo_Desc
                    osSortRemit = " FromTransactNo DESC "
                Case eSortOrder.TransactDateID
                    ' Orders by date first, with the transaction id breaking ties within a day.
                    osSortRemit = " FromTransactDate, FromTransactID "
                Case eSortOrder.TransactDateID_Desc
                    osSortRemit = " FromTransactDate DESC, FromTransactID DESC "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the grid's only table style. Every column starts at width 0, which hides it, and
    ''' the chosen layout widens the visible ones. Widths come from the control's width at the
    ''' moment of setting, so they do not follow later resizes unless this is set again.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' The styles are cleared first so that repeated sets leave one table style for the
            ' mapped table, not duplicates.
            Me.TableStyles.Clear()

            Dim GridTableStyle As New DataGridTableStyle
            With GridTableStyle
                ' This must equal the table name used in adapter.Fill for the style to apply.
                .MappingName = "dtRemittance_Transact"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header clicks cannot reorder the rows, so the order always comes from the ORDER
                ' BY in the query.
                .AllowSorting = False
            End With

            Dim csRemitID As New DataGridTextBoxColumn
            With csRemitID
                .MappingName = "RemitID"
                .HeaderText = "RmtID"
                ' Id columns stay at width 0. They are still added to the style so that
                ' TransferToVariable can read them by index.
                .Width = 0
            End With

            Dim csFromTransactID As New DataGridTextBoxColumn
            With csFromTransactID
                .MappingName = "FromTransactID"
                .HeaderText = "FrTrnID"
                .Width = 0
            End With


            Dim csFromAccountID As New DataGridTextBoxColumn
            With csFromAccountID
                .MappingName = "FromAccountID"
                .HeaderText = "FrAccID"
                .Width = 0
            End With


            Dim csPersonID As New DataGridTextBoxColumn
            With csPersonID
                .MappingName = "PersonID"
                .HeaderText = "PerID"
                .Width = 0
            End With

            Dim csToComID As New DataGridTextBoxColumn
            With csToComID
                .MappingName = "ToComID"
                .HeaderText = "ToComID"
                .Width = 0
            End With

            Dim csFromComID As New DataGridTextBoxColumn
            With csFromComID
                .MappingName = "FromComID"
                .HeaderText = "FrComID"
                .Width = 0
            End With

            Dim csFromOrgID As New DataGridTextBoxColumn
            With csFromOrgID
                .MappingName = "FromOrgID"
                .HeaderText = "FromOrgID"
                .Width = 0
            End With

            Dim csToTransactID As New DataGridTextBoxColumn
            With csToTransactID
                .MappingName = "ToTransactID"
                .HeaderText = "ToTrnID"
                .Width = 0
            End With

            Dim csToAccountID As New DataGridTextBoxColumn
            With csToAccountID
                .MappingName = "ToAccountID"
                .HeaderText = "ToAccID"
                .Width = 0
            End With

            Dim csCompanyID As New DataGridTextBoxColumn
            With csCompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            Dim csToOrgID As New DataGridTextBoxColumn
            With csToOrgID
                .MappingName = "ToOrgID"
                .HeaderText = "ToOrgID"
                .Width = 0
            End With

            Dim csFromAccountCodeNo As New DataGridTextBoxColumn
            With csFromAccountCodeNo
                .MappingName = "FromAccountCodeNo"
                .HeaderText = "From Account"
                .Width = 0
            End With

            'column from transact transact
            Dim csFromTransactDate As New DataGridTextBoxColumn
            With csFromTransactDate
                .MappingName = "FromTransactDate"
                .HeaderText = "Trn. Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            Dim csFromTransactNo As New DataGridTextBoxColumn
            With csFromTransactNo
                .MappingName = "FromTransactNo"
                .HeaderText = "Transaction No"
                .Width = 0
            End With

            Dim csFromTransactDescription As New DataGridTextBoxColumn
            With csFromTransactDescription
                .MappingName = "FromTransactDescription"
                .HeaderText = "Description"
                .Width = 0
            End With


            Dim csFromSymbol As New DataGridTextBoxColumn
            With csFromSymbol
                .MappingName = "FromSymbol"
                .HeaderText = "Sym"
                .Width = 0
            End With


            Dim csFromTransactDebit As New DataGridTextBoxColumn
            With csFromTransactDebit
                .MappingName = "FromTransactDebit"
                .HeaderText = "Debit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim csFromTransactCredit As New DataGridTextBoxColumn
            With csFromTransactCredit
                .MappingName = "FromTransactCredit"
                .HeaderText = "Credit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim csFromTransactNote As New DataGridTextBoxColumn
            With csFromTransactNote
                .MappingName = "FromTransactNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            'column from remittance
            Dim csToAccountCodeNo As New DataGridTextBoxColumn
            With csToAccountCodeNo
                .MappingName = "ToAccountCodeNo"
                .HeaderText = "To Account"
                .Width = 0
                ' The "to" columns are null when a transaction has no remittance, and NullText
                ' shows "-" in those cells.
                .NullText = "-"
            End With

            Dim csToTransactDate As New DataGridTextBoxColumn
            With csToTransactDate
                .MappingName = "ToTransactDate"
                .HeaderText = "Receive Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
                .NullText = "-"
            End With

            Dim csToTransactNo As New DataGridTextBoxColumn
            With csToTransactNo
                .MappingName = "ToTransactNo"
                .HeaderText = "Receive No"
                .Width = 0
                .NullText = "-"
            End With

            Dim csToTransactDesc As New DataGridTextBoxColumn
            With csToTransactDesc
                .MappingName = "ToTransactDescription"
                .HeaderText = "Receive Description"
                .Width = 0
                .NullText = "-"
            End With

            Dim csToSymbol As New DataGridTextBoxColumn
            With csToSymbol
                .MappingName = "ToSymbol"
                .HeaderText = "Sym"
                .Width = 0
                .NullText = "-"
            End With

            Dim csToTransactCredit As New DataGridTextBoxColumn
            With csToTransactCredit
                .MappingName = "ToTransactCredit"
                .HeaderText = "Receive Credit"
                .Width = 0
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .NullText = "-"
            End With

            Dim csTransactRemitNote As New DataGridTextBoxColumn
            With csTransactRemitNote
                .MappingName = "RemitNote"
                .HeaderText = "Note"
                .Width = 0
                .NullText = "-"
            End With

            Dim csChqOut As New DataGridBoolColumn
            With csChqOut
                .MappingName = "ChequeOut"
                .HeaderText = "Chq"
                .Width = 0
            End With

            ' The Add order below sets the column indexes that sbrTransferToVariable depends on,
            ' so reordering or inserting columns means changing those indexes too.
            With GridTableStyle.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.Remittance_Auto
                        csFromTransactDate.Width = 70
                        csFromTransactNo.Width = 90
                        ' The 280 pixels are the fixed widths: 70 + 90 + 40 + 40 + 40. The five
                        ' flexible columns split the remainder 35/15/15/20/15 percent, which adds
                        ' up to 100. For example, at a width of 800 the remainder is 463, so this
                        ' column gets 162.
                        csFromTransactDescription.Width = (Me.Width - iRowHeaderWidth - 280) * 0.35

                        With csFromSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With csFromTransactDebit
                            ' Debit, Credit and receive Credit each take 15 percent of the
                            ' remainder (69 pixels at a width of 800), right-aligned for amounts.
                            .Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With csFromTransactCredit
                            .Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        ' To Account takes 20 percent of the remainder, which is 93 pixels at a
                        ' width of 800.
                        csToAccountCodeNo.Width = (Me.Width - iRowHeaderWidth - 280) * 0.2

                        With csToSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With csToTransactCredit
                            .Width = (Me.Width - iRowHeaderWidth - 280) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With csChqOut
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With


                        ' Index 0 must be FromTransactID, because sbrTransferToVariable tests
                        ' column 0 for null to decide whether the row is real.
                        .Add(csFromTransactID)
                        .Add(csRemitID)
                        .Add(csFromAccountID)
                        .Add(csFromComID)
                        .Add(csFromOrgID)
                        .Add(csCompanyID)
                        .Add(csPersonID)
                        .Add(csToTransactID)
                        .Add(csToAccountID)
                        .Add(csToComID)
                        .Add(csToOrgID)
                        .Add(csFromTransactDate)
                        .Add(csFromTransactNo)
                        .Add(csFromTransactDescription)
                        .Add(csFromAccountCodeNo)

                        .Add(csFromSymbol)
                        .Add(csFromTransactDebit)
                        .Add(csFromTransactCredit)

                        .Add(csToTransactDate)
                        .Add(csToTransactNo)
                        .Add(csToTransactDesc)
                        .Add(csToAccountCodeNo)
                        .Add(csToSymbol)
                        .Add(csToTransactCredit)
                        .Add(csFromTransactNote)
                        .Add(csTransactRemitNote)
                        .Add(csChqOut)
                End Select
                ' The style is added after all its columns so that the grid applies the complete
                ' layout on the next data binding.
                Me.TableStyles.Add(GridTableStyle)
            End With
        End Set
    End Property

End Class
