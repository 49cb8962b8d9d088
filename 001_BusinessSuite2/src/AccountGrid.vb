' Loads accounts from the vAccount_Company database view into a read-only data grid and copies the
' selected row into public fields for other code to read. The FindBy setters and SortBy store SQL
' text, and LoadAccount joins it into one query that fills the dtAccount table and binds a new
' DataView of it. The ViewBy setters then narrow that loaded view through its RowFilter without
' querying again. ShowColumn builds the column layout, and that column order fixes the indices
' TransferToVariable reads, so it must be set before rows are transferred. Connection settings
' come from shared members of mdiBusinessSuite2.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports NebulaClassLibrary.Account


Public Class AccountGrid

    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' iRowCount is the number of rows from the last query. iRowIndex is the grid row last read by
    ''' sbrTransferToVariable; a negative value there resets every public field.
    ''' </summary>
    Private iRowCount, iRowIndex As Integer
    ''' <summary>
    ''' This is False only while LoadAccount runs its fill. sbrFillAccountGrid catches its own
    ''' exceptions, so the flag always returns to True afterwards.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    ''' <summary>
    ''' This string is rebuilt from mdiBusinessSuite2 settings on every fill, so changed settings
    ''' take effect at the next LoadAccount.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' Every fill replaces this view with a new one, so its RowFilter is empty after each load
    ''' until a ViewBy setter runs again.
    ''' </summary>
    Private dvAccount As New DataView
    ''' <summary>
    ''' One DataSet is kept for the life of the grid and cleared before each fill; its only table is
    ''' named dtAccount.
    ''' </summary>
    Private dsAccount As New DataSet

#Region " Public Variable"
    ''' <summary>
    ''' These fields are filled by TransferToVariable from the current grid row, or reset to 0, -1,
    ''' empty or False when there is no usable row.
    ''' </summary>
    Public piAccountID, piAccountTypeID, piCurrencyID As Integer
    Public piReportID, piDocumentID As Integer
    Public piMasterOrgID As Integer
    Public piCompanyID As Integer
    Public psAccountCode As String
    Public psAccountName As String
    Public psAccountNo As String
    Public psRepay As String
    Public psAccountTypeName As String
    Public ptRepayNote As String
    Public ptAccountNote As String
    Public psGroup As String 'Add New Party Name ("SupplierBranch" "CustomerBranch") that Check in CheckListBox
    Public pbChequeBook As Boolean
    Public pbDisconMaster As Boolean
    Public pbDisconAccount As Boolean
#End Region

#Region "Variable"


    'Condition of Filter Variable
    Private fsFindAccountID As String
    ''' <summary>
    ''' WHERE fragments for the next load. Every one except fsFindAccountID starts with " AND ", so
    ''' fsFindAccountID must never be empty. Fragments never set are Nothing and join the query as
    ''' empty text.
    ''' </summary>
    Private fsFindAccountTypeID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindMasterORGANIZATION_ID As String
    Private fsFindDisconAccount As String

    'Condition of View Variable
    Private vsFilterCompanyID As String
    ''' <summary>
    ''' RowFilter fragments for the loaded view. The same rule holds here: vsFilterCompanyID leads
    ''' and must stay non-empty, because the other two start with " AND ".
    ''' </summary>
    Private vsFilterAccountTypeID As String
    Private vsFilterAccountName As String

    ''' <summary>
    ''' ORDER BY text, used only when the next LoadAccount runs.
    ''' </summary>
    Private osSortAccount As String

#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' Defaults are all positive account IDs sorted by AccountID, and a view filter that shows
        ' all positive company IDs.
        fsFindAccountID = " AccountID > 0 "
        osSortAccount = " AccountID "

        vsFilterCompanyID = " CompanyID >0 "
    End Sub

#Region " Variable Set Property"

    Public Sub LoadAccount()

        ' The flag is lowered only around the fill, so NotLoadDataSet reads False while rows are
        ' being loaded and rebound.
        _NotLoadDataSet = False

        Call sbrFillAccountGrid()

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
            Return dsAccount
        End Get
    End Property

    ''' <summary>
    ''' eDesign.No stores False; any other value stores True.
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

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property


#End Region

#Region " Function "

    Private Sub sbrFillAccountGrid()

        ' Three connection modes: integrated Windows security when USER_ID is empty, the sa login
        ' with SA_PASSWORD when LOCAL_ADMIN is set, and otherwise the stored user name and
        ' password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & _
            ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & _
            "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & _
            "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        ' When the adapter gets a closed connection, Fill opens and closes it by itself; the
        ' Finally block closes it again whatever happens.
        Dim oConnection As New SqlClient.SqlConnection(sEagleControlString)

        Dim sSelectStyle, sSelectColumns As String
        Dim oAccount As SqlDataAdapter

        Try
            sSelectStyle = "SELECT * FROM vAccount_Company WHERE "
            ' With only the defaults this gives "SELECT * FROM vAccount_Company WHERE  AccountID >
            ' 0  ORDER BY  AccountID ". Setting FindByAccountTypeID to 4 inserts " AND
            ' AccountTypeID = 4 " after the account ID part.
            sSelectColumns = sSelectStyle & fsFindAccountID & fsFindAccountTypeID _
            & fsFindORGANIZATION_ID & fsFindMasterORGANIZATION_ID & fsFindDisconAccount _
            & " ORDER BY " & osSortAccount

            oAccount = New SqlClient.SqlDataAdapter(sSelectColumns, oConnection)
            ' The grid is unbound and the DataSet cleared before Fill. If the query fails, the
            ' grid stays unbound with RowCount 0.
            Me.DataSource = Nothing
            dsAccount.Clear()
            iRowCount = 0
            oAccount.Fill(dsAccount, "dtAccount")

            ' RowCount is the total number of rows loaded, not the number left visible after the
            ' ViewBy filters.
            iRowCount = dsAccount.Tables("dtAccount").Rows.Count
            dvAccount = New DataView(dsAccount.Tables("dtAccount"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvAccount.AllowNew = False
            Me.DataSource = dvAccount
        Catch er As Exception
            ' The error is shown in a message box and not rethrown, so callers of LoadAccount see
            ' no exception and must check RowCount.
            MsgBox(er.Message)
        Finally
            oConnection.Close()
        End Try
    End Sub


    'To transfer a row selected in the grid to variables.

    Private Sub sbrTransferToVariable()

        ' CurrentRowIndex is the grid's current row position within the filtered view.
        iRowIndex = Me.CurrentRowIndex

        If iRowIndex >= 0 Then

            ' Only column 0, AccountID, is checked for DBNull before the other columns are read. A
            ' null there resets the fields as if no row were selected.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Select Case _ShowColumn
                    Case Else

                        psGroup = "radUnspecified"

                        ' Indices follow the order of the Add calls in ShowColumn: 0 AccountID, 1
                        ' AccountTypeID, 2 CompanyID, 3 CurrencyID, 4 ReportID, 5 DocumentID.
                        ' Reordering those Add calls breaks every read here.
                        piAccountID = Me.Item(iRowIndex, 0)
                        piAccountTypeID = Me.Item(iRowIndex, 1)
                        piCompanyID = Me.Item(iRowIndex, 2)
                        piCurrencyID = Me.Item(iRowIndex, 3)
                        piReportID = Me.Item(iRowIndex, 4)
                        piDocumentID = Me.Item(iRowIndex, 5)

                        ' Columns 6 to 9 are BankComID, SupplierComID, CustomerComID and OrgComID.
                        ' Each positive value overwrites psGroup, so the last match wins: a row
                        ' with BankComID 3 and OrgComID 5 ends as radOrganizationNameBranch.
                        If Not IsDBNull(Item(iRowIndex, 6)) Then
                            If CInt(Me.Item(iRowIndex, 6)) > 0 Then
                                psGroup = "radBankNameBranch"
                            End If
                        End If

                        If Not IsDBNull(Item(iRowIndex, 7)) Then
                            If CInt(Me.Item(iRowIndex, 7)) > 0 Then
                                psGroup = "radSupplierNameBranch"
                            End If
                        End If

                        If Not IsDBNull(Item(iRowIndex, 8)) Then
                            If CInt(Me.Item(iRowIndex, 8)) > 0 Then
                                psGroup = "radCustomerNameBranch"
                            End If
                        End If

                        If Not IsDBNull(Item(iRowIndex, 9)) Then
                            If CInt(Me.Item(iRowIndex, 9)) > 0 Then
                                psGroup = "radOrganizationNameBranch"
                            End If
                        End If


                        ' The group picks the matching master org column (10 to 13) and
                        ' discontinued flag (24 to 28). For example, with SupplierComID 5 and the
                        ' others null, piMasterOrgID comes from column 11 SupplierOrgID and
                        ' pbDisconMaster from column 26 DisconSupplier. An unspecified row uses
                        ' DisconCompany and sets the master org to -1.
                        Select Case psGroup
                            Case "radUnspecified"
                                piMasterOrgID = -1
                                pbDisconMaster = Item(iRowIndex, 24)
                            Case "radBankNameBranch"
                                piMasterOrgID = Me.Item(iRowIndex, 10)
                                pbDisconMaster = Item(iRowIndex, 25)
                            Case "radSupplierNameBranch"
                                piMasterOrgID = Me.Item(iRowIndex, 11)
                                pbDisconMaster = Item(iRowIndex, 26)
                            Case "radCustomerNameBranch"
                                piMasterOrgID = Me.Item(iRowIndex, 12)
                                pbDisconMaster = Item(iRowIndex, 27)
                            Case "radOrganizationNameBranch"
                                piMasterOrgID = Me.Item(iRowIndex, 13)
                                pbDisconMaster = Item(iRowIndex, 28)
                        End Select

                        ' Columns 15 to 22 are read here. Column 14 CompanyNameBranch and column
                        ' 20 CurrencyName are not copied. Convert.ToString turns DBNull into an
                        ' empty string.
                        psAccountCode = Convert.ToString(Me.Item(iRowIndex, 15))
                        psAccountName = Convert.ToString(Me.Item(iRowIndex, 16))
                        psAccountNo = Convert.ToString(Me.Item(iRowIndex, 17))
                        psRepay = Convert.ToString(Me.Item(iRowIndex, 18))
                        psAccountTypeName = Convert.ToString(Me.Item(iRowIndex, 19))
                        ptRepayNote = Convert.ToString(Me.Item(iRowIndex, 21))
                        ptAccountNote = Convert.ToString(Me.Item(iRowIndex, 22))
                        ' Column 23 is ChequeBook and column 29 is DisconAccount; both are
                        ' assigned straight to Boolean fields.
                        pbChequeBook = Me.Item(iRowIndex, 23)
                        pbDisconAccount = Me.Item(iRowIndex, 29)

                End Select
            Else

                ' Reset values for a row with no AccountID: IDs 0, currency and master org -1,
                ' group radUnspecified, text empty, flags False.
                piAccountID = 0
                piAccountTypeID = 0
                piCompanyID = 0
                piCurrencyID = -1
                piReportID = 0
                piDocumentID = 0
                piMasterOrgID = -1
                psGroup = "radUnspecified"


                psAccountCode = ""
                psAccountName = ""
                psAccountNo = ""
                psRepay = ""
                psAccountTypeName = ""
                ptRepayNote = ""
                ptAccountNote = ""
                pbChequeBook = False
                pbDisconAccount = False
                pbDisconMaster = False

            End If

        Else

            ' The same reset values apply when the grid has no current row.
            piAccountID = 0
            piAccountTypeID = 0
            piCompanyID = 0
            piCurrencyID = -1
            piReportID = 0
            piDocumentID = 0
            piMasterOrgID = -1
            psGroup = "radUnspecified"


            psAccountCode = ""
            psAccountName = ""
            psAccountNo = ""
            psRepay = ""
            psAccountTypeName = ""
            ptRepayNote = ""
            ptAccountNote = ""
            pbChequeBook = False
            pbDisconAccount = False
            pbDisconMaster = False

        End If

    End Sub

    Private Sub sbrViewAccount()

        ' This skips the rebind when the combined filter is unchanged and the view is already
        ' bound. After a reload, the new view's RowFilter is empty, so the stored filter is
        ' applied again.
        If dvAccount.RowFilter = vsFilterCompanyID + vsFilterAccountTypeID + vsFilterAccountName AndAlso Me.DataSource Is dvAccount Then Exit Sub
        ' The grid is detached while the filter changes and then rebound to the same view.
        Me.DataSource = Nothing
        dvAccount.RowFilter = vsFilterCompanyID + vsFilterAccountTypeID + vsFilterAccountName
        Me.DataSource = dvAccount

    End Sub


#End Region

#Region " Condition and View "

    Public WriteOnly Property FindByAccountID() As Integer
        Set(ByVal Value As Integer)
            ' Special codes: 0 means all positive IDs, -2 matches ID 0, and -3 includes 0. Any
            ' other value filters on equality, so 15 gives " AccountID = 15 ".
            Select Case Value
                Case 0
                    'All
                    fsFindAccountID = " AccountID > 0 "

                Case -2
                    'None
                    fsFindAccountID = " AccountID = 0 "

                Case -3
                    fsFindAccountID = " AccountID >= 0 "

                Case Else
                    'Equal
                    fsFindAccountID = " AccountID = " & Value

            End Select

        End Set
    End Property

    Public WriteOnly Property FindByAccountTypeID() As Integer
        Set(ByVal Value As Integer)
            ' 0 removes the condition, -2 matches type 0, -3 matches any positive type, and any
            ' other value filters on equality.
            Select Case Value
                Case 0
                    fsFindAccountTypeID = ""
                Case -2
                    fsFindAccountTypeID = " AND AccountTypeID =0 "
                Case -3
                    fsFindAccountTypeID = " AND AccountTypeID >0 "
                Case Else
                    fsFindAccountTypeID = " AND AccountTypeID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Case Is >= 0 is tested first, so 0 filters on OrganizationID = 0. Only -2 drops the
            ' condition and -3 means any positive ID. Other negative values, such as -1, become an
            ' equality on that value.
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2
                    fsFindORGANIZATION_ID = ""
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByMasterORGANIZATION_IDs() As Integer
        Set(ByVal Value As Integer)
            ' Anything but -2 keeps accounts linked to the given org through any of the four org
            ' columns, plus accounts with none of them set. For example, 7 matches BankOrgID 7 or
            ' CustomerOrgID 7, and also unlinked rows.
            Select Case Value
                Case -2
                    fsFindMasterORGANIZATION_ID = ""
                Case Else
                    fsFindMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & _
                        " OR SupplierOrgID = " & Value & _
                        " OR CustomerOrgID = " & Value & _
                        " OR OrganizationOrgID = " & Value & _
                        " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) "
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByDisconAccount() As eBoolean
        Set(ByVal Value As eBoolean)
            ' eBoolean.None, and any value other than Yes or No, removes the condition.
            Select Case Value
                Case eBoolean.No
                    fsFindDisconAccount = " AND DisconAccount = 0 "
                Case eBoolean.Yes
                    fsFindDisconAccount = " AND DisconAccount = 1 "
                Case Else
                    fsFindDisconAccount = ""
            End Select
        End Set
    End Property


    Public WriteOnly Property ViewByCompanyID() As String
        Set(ByVal Value As String)
            ' A non-empty value is inserted into the filter as given. An empty string restores the
            ' default of all positive company IDs.
            If Value <> "" Then
                vsFilterCompanyID = " CompanyID = " & Value.ToString
            Else
                vsFilterCompanyID = " CompanyID >0 "
            End If
            sbrViewAccount()
        End Set
    End Property

    Public WriteOnly Property ViewByAccountTypeID() As Integer
        Set(ByVal Value As Integer)
            ' Zero or a negative value removes the account type condition.
            If Value > 0 Then
                vsFilterAccountTypeID = " AND AccountTypeID = " & Value.ToString
            Else
                vsFilterAccountTypeID = ""
            End If
            sbrViewAccount()
        End Set
    End Property


    Public WriteOnly Property ViewByAccountName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Single quotes are doubled first, then [, ], * and % are each wrapped in brackets
                ' so LIKE matches them literally. For example, 50% becomes AccountName LIKE
                ' '%50[%]%'.
                vsFilterAccountName = " AND AccountName LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterAccountName = ""
            End If
            sbrViewAccount()
        End Set
    End Property

    Public Enum eSortOrder
        CompanyID
        CompanyID_DESC
        AccountID
        AccountID_DESC
    End Enum

    Private _SortBy As eSortOrder
    ''' <summary>
    ''' Changing SortBy rewrites only the ORDER BY text; the rows already loaded keep their order
    ''' until LoadAccount runs again.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value
                Case eSortOrder.CompanyID
                    osSortAccount = " CompanyID "
                Case eSortOrder.CompanyID_DESC
                    osSortAccount = " CompanyID DESC "
                Case eSortOrder.AccountID
                    osSortAccount = " AccountID "
                Case eSortOrder.AccountID_DESC
                    osSortAccount = " AccountID DESC "
            End Select
        End Set

    End Property

    ''' <summary>
    ''' For FindByDisconAccount: None adds no condition, Yes matches DisconAccount = 1, and No
    ''' matches 0.
    ''' </summary>
    Public Enum eBoolean
        None = 0
        Yes = 1
        No = 2
    End Enum

#End Region

#Region " Style "

    Public Enum eDesign
        No
        Yes
    End Enum
    Public Enum eGridStyle
        FullList_Auto
    End Enum

    Private GridStyle, csColumn As String

    ''' <summary>
    ''' This header width is subtracted before the remaining grid width is shared among the
    ''' auto-sized columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    Private _ShowColumn As eGridStyle
    Public Property ShowColumn() As eGridStyle

        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            ' Any old style is cleared first, so that only the style built here maps dtAccount.
            Me.TableStyles.Clear()

            Dim TableStyle As New DataGridTableStyle
            With TableStyle
                ' The mapping name must equal the table name passed to Fill, or the grid ignores
                ' this style.
                .MappingName = "dtAccount"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            Dim AccountID As New DataGridTextBoxColumn
            With AccountID
                .MappingName = "AccountID"
                .HeaderText = "AccID"
                ' Each column starts at width 0, so it is hidden, but it still counts in the
                ' column indices that sbrTransferToVariable reads.
                .Width = 0
            End With


            Dim AccountTypeID As New DataGridTextBoxColumn
            With AccountTypeID
                .MappingName = "AccountTypeID"
                .HeaderText = "TypID"
                .Width = 0
            End With

            Dim CurrencyID As New DataGridTextBoxColumn
            With CurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            Dim ReportID As New DataGridTextBoxColumn
            With ReportID
                .MappingName = "ReportID"
                .HeaderText = "RptID"
                .Width = 0
            End With

            Dim DocumentID As New DataGridTextBoxColumn
            With DocumentID
                .MappingName = "DocumentID"
                .HeaderText = "DocID"
                .Width = 0
            End With

            Dim CompanyIDs As New DataGridTextBoxColumn
            With CompanyIDs
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            Dim BankComID As New DataGridTextBoxColumn
            With BankComID
                .MappingName = "BankComID"
                .HeaderText = "BnkComID"
                .Width = 0
            End With

            Dim SupplierComID As New DataGridTextBoxColumn
            With SupplierComID
                .MappingName = "SupplierComID"
                .HeaderText = "SupComID"
                .Width = 0
            End With

            Dim CustomerComID As New DataGridTextBoxColumn
            With CustomerComID
                .MappingName = "CustomerComID"
                .HeaderText = "CusComID"
                .Width = 0
            End With

            Dim OrgComID As New DataGridTextBoxColumn
            With OrgComID
                .MappingName = "OrgComID"
                .HeaderText = "OrgComID"
                .Width = 0
            End With


            Dim BankOrgID As New DataGridTextBoxColumn
            With BankOrgID
                .MappingName = "BankOrgID"
                .HeaderText = "BnkOrgID"
                .Width = 0
            End With

            Dim SupplierOrgID As New DataGridTextBoxColumn
            With SupplierOrgID
                .MappingName = "SupplierOrgID"
                .HeaderText = "SupOrgID"
                .Width = 0
            End With

            Dim CustomerOrgID As New DataGridTextBoxColumn
            With CustomerOrgID
                .MappingName = "CustomerOrgID"
                .HeaderText = "CusOrgID"
                .Width = 0
            End With


            Dim OrganizationOrgID As New DataGridTextBoxColumn
            With OrganizationOrgID
                .MappingName = "OrganizationOrgID"
                .HeaderText = "OrgOrgID"
                .Width = 0
            End With

            Dim CompanyNameBranch As New DataGridTextBoxColumn
            With CompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With


            Dim AccountCode As New DataGridTextBoxColumn
            With AccountCode
                .MappingName = "AccountCode"
                .HeaderText = "Code"
                .Width = 0
            End With

            Dim AccountName As New DataGridTextBoxColumn
            With AccountName
                .MappingName = "AccountName"
                .HeaderText = "Account Name"
                .Width = 0
            End With

            Dim AccountNo As New DataGridTextBoxColumn
            With AccountNo
                .MappingName = "AccountNo"
                .HeaderText = "Account No"
                .Width = 0
            End With

            Dim Repay As New DataGridTextBoxColumn
            With Repay
                .MappingName = "Repay"
                .HeaderText = "Repay"
                .Width = 0
            End With

            Dim CurrencyName As New DataGridTextBoxColumn
            With CurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            Dim AccountTypeName As New DataGridTextBoxColumn
            With AccountTypeName
                .MappingName = "AccountTypeName"
                .HeaderText = "Account Type"
                .Width = 0
            End With

            Dim RepayNote As New DataGridTextBoxColumn
            With RepayNote
                .MappingName = "RepayNote"
                .HeaderText = "Repay Note"
                .Width = 0
            End With

            Dim AccountNote As New DataGridTextBoxColumn
            With AccountNote
                .MappingName = "AccountNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            Dim ChequeBook As New DataGridBoolColumn
            With ChequeBook
                .MappingName = "ChequeBook"
                .HeaderText = "Cheq"

                .Width = 0
            End With

            Dim DisconCompany As New DataGridBoolColumn
            With DisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "DisconCom"

                .Width = 0
            End With

            Dim DisconBank As New DataGridBoolColumn
            With DisconBank
                .MappingName = "DisconBank"
                .HeaderText = "DisconBnk"

                .Width = 0
            End With

            Dim DisconSupplier As New DataGridBoolColumn
            With DisconSupplier
                .MappingName = "DisconSupplier"
                .HeaderText = "DisconSup"

                .Width = 0
            End With

            Dim DisconCustomer As New DataGridBoolColumn
            With DisconCustomer
                .MappingName = "DisconCustomer"
                .HeaderText = "DisconCus"

                .Width = 0
            End With

            Dim DisconOrganization As New DataGridBoolColumn
            With DisconOrganization
                .MappingName = "DisconOrganization"
                .HeaderText = "DisconOrg"

                .Width = 0
            End With

            Dim DisconAccount As New DataGridBoolColumn
            With DisconAccount
                .MappingName = "DisconAccount"
                .HeaderText = "Discon"

                .Width = 0
            End With

            With TableStyle.GridColumnStyles

                Select Case _ShowColumn
                    Case eGridStyle.FullList_Auto
                        ' A fixed 320 pixels covers the company (240) and the two check columns
                        ' (40 each); the rest is split 10/30/30/15/15 percent. For a 1000-pixel
                        ' grid that leaves 623, giving Code 62, Name 187, No 187, Type 93 and
                        ' Currency 93 after conversion to integers.
                        CompanyNameBranch.Width = 240
                        AccountCode.Width = (Me.Width - iRowHeaderWidth - 320) * 0.1
                        AccountName.Width = (Me.Width - iRowHeaderWidth - 320) * 0.3
                        AccountNo.Width = (Me.Width - iRowHeaderWidth - 320) * 0.3
                        AccountTypeName.Width = (Me.Width - iRowHeaderWidth - 320) * 0.15
                        CurrencyName.Width = (Me.Width - iRowHeaderWidth - 320) * 0.15
                        With ChequeBook
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With DisconAccount
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                End Select

                ' The order of these Add calls sets the indices 0 to 29 used by
                ' sbrTransferToVariable; Repay, the notes and the master discontinued flags stay
                ' at width 0.
                .Add(AccountID)
                .Add(AccountTypeID)
                .Add(CompanyIDs)
                .Add(CurrencyID)
                .Add(ReportID)
                .Add(DocumentID)

                .Add(BankComID)
                .Add(SupplierComID)
                .Add(CustomerComID)
                .Add(OrgComID)
                .Add(BankOrgID)
                .Add(SupplierOrgID)
                .Add(CustomerOrgID)
                .Add(OrganizationOrgID)

                .Add(CompanyNameBranch)

                .Add(AccountCode)
                .Add(AccountName)
                .Add(AccountNo)
                .Add(Repay)
                .Add(AccountTypeName)
                .Add(CurrencyName)
                .Add(RepayNote)
                .Add(AccountNote)
                .Add(ChequeBook)
                .Add(DisconCompany)
                .Add(DisconBank)
                .Add(DisconSupplier)
                .Add(DisconCustomer)
                .Add(DisconOrganization)
                .Add(DisconAccount)

            End With

            ' The widths are fixed here from the grid width at this moment and are not
            ' recalculated when the grid is resized.
            Me.TableStyles.Add(TableStyle)

        End Set

    End Property

#End Region

End Class
