' Loads rows from the vInstalment_Transact view into a DataGrid and lets a form read the current
' row back into public fields. Callers set FindBy* properties, each of which stores one WHERE
' fragment, and SortBy, which stores the ORDER BY text. LoadInstalment then builds and runs the
' query, filling a reused DataSet that is bound through a new DataView. ViewBy* setters filter the
' rows already loaded, without querying again. ShowColumn must be set so that a table style lays
' out the columns in the fixed order that TransferToVariable relies on when it copies the current
' row by column position.
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridColumnStyle
Imports System.Windows.Forms.DataGridBoolColumn
Imports System.Windows.Forms.DataGridTextBoxColumn
Imports System.Windows.Forms.ToolBarButton
Imports System.Windows.Forms.ToolBarButtonStyle
Imports System.Windows.Forms.DataGridCell
Imports System.Windows.Forms.DataGridTableStyle
Imports NebulaClassLibrary.LibraryConstants
Imports NebulaClassLibrary.LibraryFunctions

Public Class InstalmentGrid
    Inherits DataGrid

    Dim MDI As New mdiBusinessSuite2

    '=== Private variable ===
    Private iRowCount As Integer
    ''' <summary>
    ''' Set only by sbrTransferToVariable from CurrentRowIndex. It is -1 when the grid has no
    ''' current row.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadInstalment runs sbrFillInstalmentGrid. The fill catches its own errors,
    ''' so LoadInstalment always sets this back to True.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean
    Private sEagleControlString As String
    ''' <summary>
    ''' A new view is created on every successful fill, and a new DataView starts with an empty
    ''' RowFilter. Any ViewBy* filter set earlier no longer applies until a ViewBy* property is set
    ''' again.
    ''' </summary>
    Private dvInstalment As New DataView()
    ''' <summary>
    ''' One DataSet is kept for the life of the control and exposed by the DataSet property. The
    ''' first Fill creates the table "dtInstalment_Transact", and later loads clear its rows and
    ''' fill it again.
    ''' </summary>
    Private dsInstalment As New DataSet()
    ''' <summary>
    ''' Subtracted from Me.Width in ShowColumn before the remaining width is split among the
    ''' proportional columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    '=== Public variable ===
    Public piInstalmentID As Integer
    Public piFromTransactID As Integer
    Public piToTransactID As Integer
    Public piPurchaseInstID As Integer
    Public piOrderInstID As Integer
    Public piInvoicePerID As Integer
    Public piFromAccountID As Integer
    Public piFromAccountOrgID As Integer
    Public piToAccountID As Integer
    Public piToAccountOrgID As Integer
    Public piFromCurrencyID As Integer
    Public piToCurrencyID As Integer

    Public psFromAccountCodeNo As String
    Public psToAccountCodeNo As String
    Public psFromSymbol As String
    Public psToSymbol As String
    Public psFromTransactNo As String
    Public psToTransactNo As String
    Public psBillNo As String
    Public psInvoiceNo As String
    Public psFromTransactDescription As String
    Public psToTransactDescription As String
    Public psFromAccountNo As String
    Public ptFromTransactNote As String
    Public ptToTransactNote As String
    Public psInvoiceAttention As String

    Public pyFromTransactDate As Date
    Public pyToTransactDate As Date

    Public pmSystemDebit As Decimal
    Public pmSystemCredit As Decimal
    Public pmTransactDebit As Decimal
    Public pmTransactCredit As Decimal

    Public pbChequeOut As Boolean

    '=== Find by ===
    Private fsFindInstalmentID As String 'Default = InstalmentID > 0
    Private fsFindTransactID As String
    Private fsFindAccountID As String
    Private fsFindCompanyID As String
    Private fsFindPurchaseInstID As String
    Private fsFindBillInstID As String
    Private fsFindBuyInstID As String
    Private fsFindOrderInstID As String
    Private fsFindInvoiceInstID As String
    Private fsFindSaleInstID As String
    Private fsFindTransactPeriod As String
    ''' <summary>
    ''' FindByTransactDate, FindFromTransactDate and FindTillTransactDate all write the same
    ''' fsFindTransactPeriod, so only the last one set takes effect. These fields remember the
    ''' bounds so that the From and Till setters can complete each other.
    ''' </summary>
    Private _FindByTransactDate As Date
    Private _FindFromTransactDate As Date
    Private _FindTillTransactDate As Date

    '=== View by ===
    Private vsFilterInstalmentID As String     'Default
    Private vsFilterTransactDescription As String

    Private GridStyle As String
    Private csColumn As String

    ''' <summary>
    ''' The layout chosen through ShowColumn. It decides which columns get a non-zero width.
    ''' </summary>
    Private _ShowColumn As eGridStyle

    Public Enum eDesign
        No
        Yes
    End Enum

    Public Enum eGridStyle
        PayInstalment_Auto
        CollectInstalment_Auto
        DeductForBill_Auto
        DeductForInvoice_Auto
    End Enum

    Public Enum eSortOrder
        InstalmentID
        InstalmentID_Desc
        TransactID
        TransactID_Desc
        TransactNo
        TransactNo_Desc
        TransactDate
        TransactDate_Desc
    End Enum

    ''' <summary>
    ''' With these defaults, a load runs "WHERE InstalmentID &gt; 0 ORDER BY InstalmentID", and the
    ''' view filter accepts every positive InstalmentID.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        '=== Find by (Default) ===
        fsFindInstalmentID = " InstalmentID > 0 "

        '=== Sort by (Default) ===
        osSortInstalment = " InstalmentID "

        '=== View by (Default) ===
        vsFilterInstalmentID = "InstalmentID >0 "

    End Sub

    ''' <summary>
    ''' The flag is lowered around the fill so that NotLoadDataSet reads False while the grid is
    ''' being rebound.
    ''' </summary>
    Public Sub LoadInstalment()

        _NotLoadDataSet = False
        sbrFillInstalmentGrid()
        _NotLoadDataSet = True

    End Sub

    Public Sub TransferToVariable()
        sbrTransferToVariable()

    End Sub

    ''' <summary>
    ''' Counts the rows fetched from the database, not the rows left visible after a ViewBy* filter.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Reflects the row at the last TransferToVariable call, not the live selection.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsInstalment
        End Get
    End Property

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
    ''' Builds the connection string and the SELECT text from the current Find and Sort fields, then
    ''' replaces the grid's data with the result.
    ''' </summary>
    Private Sub sbrFillInstalmentGrid()
        Dim cmSelect As SqlCommand
        Dim cnEagle As SqlConnection
        Dim adapter As SqlDataAdapter
        Dim sSelect As String

        ' An empty USER_ID selects Windows integrated security. Otherwise LOCAL_ADMIN selects the
        ' sa login with SA_PASSWORD, and any other case uses the stored user's own credentials.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";" & _
               "DataBase =" & mdiBusinessSuite2.DATABASE & ";" & _
               "Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; " & _
                "DataBase =" & mdiBusinessSuite2.DATABASE & "; " & _
                "User ID=sa; " & _
                "Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; " & _
                "DataBase =" & mdiBusinessSuite2.DATABASE & "; " & _
                "User ID=" & mdiBusinessSuite2.USER_ID & "; " & _
                "Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        ' The connection is not opened here. SqlDataAdapter.Fill opens a closed connection itself
        ' and closes it again when it finishes.
        cnEagle = New SqlConnection(sEagleControlString)
        cmSelect = New SqlCommand()

        ' Empty fragments add nothing. For example, with the defaults, FindByAccountID = 12 and
        ' SortBy = TransactDate_Desc, this produces "SELECT * FROM vInstalment_Transact WHERE
        ' InstalmentID > 0  AND AccountID = 12 ORDER BY  TransactDate DESC ".
        sSelect = "SELECT * " & _
          "FROM vInstalment_Transact WHERE " & _
           fsFindInstalmentID & _
           fsFindTransactID & _
           fsFindAccountID & _
           fsFindCompanyID & _
           fsFindPurchaseInstID & _
           fsFindBillInstID & _
           fsFindBuyInstID & _
           fsFindOrderInstID & _
           fsFindInvoiceInstID & _
           fsFindSaleInstID & _
           fsFindTransactPeriod & _
           " ORDER BY " & _
           osSortInstalment

        adapter = New SqlDataAdapter(sSelect, cnEagle)

        ' Clearing removes the old rows before the new fill so that results do not pile up across
        ' loads. If Fill then fails, the message is shown, the cleared rows stay gone and
        ' iRowCount is 0.
        Me.DataSource = Nothing
        dsInstalment.Clear()
        iRowCount = 0

        Try
            ' The table name passed here must match the MappingName of the table style built in
            ' ShowColumn, or that style will not be applied.
            adapter.Fill(dsInstalment, "dtInstalment_Transact")

            iRowCount = dsInstalment.Tables("dtInstalment_Transact").Rows.Count

            dvInstalment = New DataView(dsInstalment.Tables("dtInstalment_Transact"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvInstalment.AllowNew = False

            ' The view is attached only after it is fully set up, so the grid binds once to the
            ' finished rows.
            Me.DataSource = dvInstalment

        Catch exc As Exception
            ' On failure the grid stays unbound with DataSource Nothing, and RowCount stays 0.
            MsgBox(exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into the public fields by column position. Position n is the n-th
    ''' column style added in ShowColumn, from 0 for InstalmentID to 32 for ChequeOut. Hidden
    ''' zero-width columns still count, so reordering those Add calls changes which field gets which
    ''' value.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        Dim eType As eGridStyle

        iRowIndex = Me.CurrentRowIndex

        ' With no current row (index -1), or a null InstalmentID in column 0, every field gets a
        ' neutral value. The org and currency IDs become -1 rather than 0, and both dates become
        ' today.
        If iRowIndex < 0 OrElse IsDBNull(Me(iRowIndex, 0)) Then
            piInstalmentID = 0
            piFromTransactID = 0
            piToTransactID = 0
            piFromAccountID = 0
            piFromAccountOrgID = -1
            piToAccountID = 0
            piToAccountOrgID = -1
            piPurchaseInstID = 0
            piOrderInstID = 0
            piFromCurrencyID = -1
            piToCurrencyID = -1
            pyFromTransactDate = Today()
            pyToTransactDate = Today()
            psFromTransactNo = ""
            psToTransactNo = ""
            psBillNo = ""
            psInvoiceNo = ""
            psFromTransactDescription = ""
            psToTransactDescription = ""
            psFromAccountCodeNo = ""
            psFromSymbol = ""
            pmSystemDebit = 0
            pmTransactDebit = 0
            psToAccountCodeNo = ""
            psToSymbol = ""
            pmSystemCredit = 0
            pmTransactCredit = 0
            psFromAccountNo = ""
            ptFromTransactNote = ""
            ptToTransactNote = ""
            piInvoicePerID = 0
            psInvoiceAttention = ""
            pbChequeOut = False
            Exit Sub
        End If

        eType = _ShowColumn
        '---
        piInstalmentID = Me(iRowIndex, 0)
        piFromTransactID = Me(iRowIndex, 1)
        piToTransactID = Me(iRowIndex, 2)
        piFromAccountID = Me(iRowIndex, 3)
        piFromAccountOrgID = Me(iRowIndex, 4)
        piToAccountID = Me(iRowIndex, 5)
        piToAccountOrgID = Me(iRowIndex, 6)
        piPurchaseInstID = Me(iRowIndex, 7)
        piOrderInstID = Me(iRowIndex, 8)
        piFromCurrencyID = Me(iRowIndex, 9)
        piToCurrencyID = Me(iRowIndex, 10)
        pyFromTransactDate = Me(iRowIndex, 11)
        pyToTransactDate = Me(iRowIndex, 12)
        psFromTransactNo = Me(iRowIndex, 13)
        psToTransactNo = Me(iRowIndex, 14)
        psBillNo = Me(iRowIndex, 15)
        psInvoiceNo = Me(iRowIndex, 16)
        psFromTransactDescription = Me(iRowIndex, 17)
        psToTransactDescription = Me(iRowIndex, 18)
        psFromAccountCodeNo = Me(iRowIndex, 19)
        psFromSymbol = Me(iRowIndex, 20)
        pmSystemDebit = Me(iRowIndex, 21)
        pmTransactDebit = Me(iRowIndex, 22)
        psToAccountCodeNo = Me(iRowIndex, 23)
        psToSymbol = Me(iRowIndex, 24)
        pmSystemCredit = Me(iRowIndex, 25)
        pmTransactCredit = Me(iRowIndex, 26)
        psFromAccountNo = Me(iRowIndex, 27)
        ptFromTransactNote = Me(iRowIndex, 28)
        ptToTransactNote = Me(iRowIndex, 29)
        piInvoicePerID = Me(iRowIndex, 30)
        psInvoiceAttention = Me(iRowIndex, 31)
        pbChequeOut = Me(iRowIndex, 32)

    End Sub

    ''' <summary>
    ''' Reapplies the combined client-side filter. For example, with ViewByInstalmentID = 7 and
    ''' description "ab", RowFilter becomes "InstalmentID = 7 AND TransactDescription LIKE '%ab%' ".
    ''' It returns early when that text is unchanged and the view is already bound.
    ''' </summary>
    Private Sub sbrViewInstalment()
        If dvInstalment.RowFilter = vsFilterInstalmentID & vsFilterTransactDescription AndAlso Me.DataSource Is dvInstalment Then Exit Sub
        ' Detaching the grid first means it rebinds once to the filtered view, instead of reacting
        ' while the filter changes.
        Me.DataSource = Nothing
        dvInstalment.RowFilter = vsFilterInstalmentID & _
            vsFilterTransactDescription

        Me.DataSource = dvInstalment

    End Sub

    ''' <summary>
    ''' 0 restores the default "&gt; 0", -2 selects rows with InstalmentID 0, and -3 selects "&gt;=
    ''' 0". Any other value is an exact match, so 15 gives " InstalmentID = 15" and -1 gives "
    ''' InstalmentID = -1". There is no AND because this fragment opens the WHERE clause.
    ''' </summary>
    Public WriteOnly Property FindByInstalmentID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindInstalmentID = _
                        " InstalmentID > 0 "
                Case -2
                    fsFindInstalmentID = _
                        " InstalmentID = 0 "
                Case -3
                    fsFindInstalmentID = _
                        " InstalmentID >= 0 "
                Case Else
                    fsFindInstalmentID = _
                        " InstalmentID = " & Value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition entirely, -2 selects TransactID 0, and -3 selects TransactID greater
    ''' than 0. Unlike FindByInstalmentID, -3 here means "&gt; 0", not "&gt;= 0". The FindBy*ID
    ''' setters that follow use this same mapping on their own columns.
    ''' </summary>
    Public WriteOnly Property FindByTransactID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindTransactID = ""
                Case -2
                    fsFindTransactID = _
                        " AND TransactID =0 "
                Case -3
                    fsFindTransactID = _
                        " AND TransactID >0 "
                Case Else
                    fsFindTransactID = _
                        " AND TransactID = " & Value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Same value mapping as FindByTransactID, applied to AccountID. Nothing is queried until the
    ''' next LoadInstalment.
    ''' </summary>
    Public WriteOnly Property FindByAccountID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindAccountID = ""
                Case -2
                    fsFindAccountID = _
                        " AND AccountID =0 "
                Case -3
                    fsFindAccountID = _
                        " AND AccountID >0 "
                Case Else
                    fsFindAccountID = _
                        " AND AccountID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByCompanyID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindCompanyID = ""
                Case -2
                    fsFindCompanyID = _
                        " AND CompanyID =0 "
                Case -3
                    fsFindCompanyID = _
                        " AND CompanyID >0 "
                Case Else
                    fsFindCompanyID = _
                        " AND CompanyID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByPurchaseInstID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindPurchaseInstID = ""
                Case -2
                    fsFindPurchaseInstID = _
                        " AND PurchaseInstID =0 "
                Case -3
                    fsFindPurchaseInstID = _
                        " AND PurchaseInstID >0 "
                Case Else
                    fsFindPurchaseInstID = _
                        " AND PurchaseInstID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByBillInstID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindBillInstID = ""
                Case -2
                    fsFindBillInstID = _
                        " AND BillInstID =0 "
                Case -3
                    fsFindBillInstID = _
                        " AND BillInstID >0 "
                Case Else
                    fsFindBillInstID = _
                        " AND BillInstID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByBuyInstID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindBuyInstID = ""
                Case -2
                    fsFindBuyInstID = _
                        " AND BuyInstID =0 "
                Case -3
                    fsFindBuyInstID = _
                        " AND BuyInstID >0 "
                Case Else
                    fsFindBuyInstID = _
                        " AND BuyInstID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByOrderInstID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindOrderInstID = ""
                Case -2
                    fsFindOrderInstID = _
                        " AND OrderInstID =0 "
                Case -3
                    fsFindOrderInstID = _
                        " AND OrderInstID >0 "
                Case Else
                    fsFindOrderInstID = _
                        " AND OrderInstID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByInvoiceInstID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindInvoiceInstID = ""
                Case -2
                    fsFindInvoiceInstID = _
                        " AND InvoiceInstID =0 "
                Case -3
                    fsFindInvoiceInstID = _
                        " AND InvoiceInstID >0 "
                Case Else
                    fsFindInvoiceInstID = _
                        " AND InvoiceInstID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindBySaleInstID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value

                Case 0  'Default
                    fsFindSaleInstID = ""
                Case -2
                    fsFindSaleInstID = _
                        " AND SaleInstID =0 "
                Case -3
                    fsFindSaleInstID = _
                        " AND SaleInstID >0 "
                Case Else
                    fsFindSaleInstID = _
                        " AND SaleInstID = " & Value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' An unset Date equals Nothing, so passing Nothing clears the date condition. A real value
    ''' matches rows whose FromTransactDate or ToTransactDate falls on that day. The stored range
    ''' bounds are cleared, so a later From or Till setter starts from an open range.
    ''' </summary>
    Public WriteOnly Property FindByTransactDate() As Date
        Set(ByVal Value As Date)

            _FindByTransactDate = Value
            If Value <> Nothing Then
                fsFindTransactPeriod = " AND (FromTransactDate = '" & Value.Date.ToString("yyy-MM-dd") & _
                    "' OR ToTransactDate = '" & Value.Date.ToString("yyy-MM-dd") & "')"
            Else
                fsFindTransactPeriod = ""
            End If

            _FindFromTransactDate = Nothing
            _FindTillTransactDate = Nothing

        End Set
    End Property

    ''' <summary>
    ''' Sets the lower bound and rebuilds an inclusive BETWEEN test on either date column. An unset
    ''' upper bound becomes the fixed far-future date coded below. An upper bound earlier than the
    ''' new lower bound is pulled up to it, which leaves a single-day range.
    ''' </summary>
    Public WriteOnly Property FindFromTransactDate() As Date
        Set(ByVal Value As Date)

            _FindFromTransactDate = Value
            ' Setting Nothing drops the whole date condition but keeps the stored upper bound for
            ' a later call.
            If Value <> Nothing Then
                If _FindTillTransactDate < _FindFromTransactDate Then
                    If _FindTillTransactDate = Nothing Then
                        _FindTillTransactDate = #12/31/2078#
                    Else
                        _FindTillTransactDate = _FindFromTransactDate
                    End If
                End If
                fsFindTransactPeriod = " AND (FromTransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & _
                    "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & _
                    "' OR ToTransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & _
                    "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & "')"
            Else
                fsFindTransactPeriod = ""
            End If

            _FindByTransactDate = Nothing

        End Set
    End Property

    ''' <summary>
    ''' Mirror of FindFromTransactDate. An unset lower bound becomes the fixed early date coded
    ''' below. A lower bound later than the new upper bound is pulled down to it.
    ''' </summary>
    Public WriteOnly Property FindTillTransactDate() As Date
        Set(ByVal Value As Date)

            _FindTillTransactDate = Value
            If Value <> Nothing Then
                ' An unset date is the smallest possible Date, so the Nothing test is checked
                ' first. Without it, the bound would simply be overwritten by the later-than test.
                If _FindFromTransactDate = Nothing OrElse _FindFromTransactDate > _FindTillTransactDate Then
                    If _FindFromTransactDate = Nothing Then
                        _FindFromTransactDate = #1/1/1920#
                    Else
                        _FindFromTransactDate = _FindTillTransactDate
                    End If
                End If
                fsFindTransactPeriod = " AND (FromTransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & _
                    "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & _
                    "' OR ToTransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & _
                    "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & "')"
            Else
                fsFindTransactPeriod = ""
            End If

            _FindByTransactDate = Nothing

        End Set
    End Property

    ''' <summary>
    ''' Any value of 0 or less shows every positive InstalmentID. The filter is applied at once to
    ''' the rows already loaded, with no new query.
    ''' </summary>
    Public WriteOnly Property ViewByInstalmentID() As Integer
        Set(ByVal Value As Integer)

            If Value > 0 Then
                vsFilterInstalmentID = _
                    "InstalmentID = " & Value.ToString
            Else
                vsFilterInstalmentID = "InstalmentID >0 "
            End If

            sbrViewInstalment()

        End Set
    End Property

    ''' <summary>
    ''' A non-empty value keeps rows whose TransactDescription contains the text. Single quotes are
    ''' doubled so the text stays inside the LIKE literal; for example, it's becomes it''s.
    ''' </summary>
    Public WriteOnly Property ViewByTransactDescription() As String
        Set(ByVal Value As String)

            If Value <> "" Then
                vsFilterTransactDescription = _
                    " AND TransactDescription LIKE '%" & Value.Replace("'", "''") & "%' "
            Else
                vsFilterTransactDescription = ""
            End If

            sbrViewInstalment()

        End Set
    End Property

    Private osSortInstalment As String
    Private _SortBy As eSortOrder

    ''' <summary>
    ''' Only stores the ORDER BY text, which takes effect at the next LoadInstalment. A value
    ''' outside the enum leaves the previous sort text in place.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)

            _SortBy = Value

            Select Case Value

                Case eSortOrder.InstalmentID
                    osSortInstalment = " InstalmentID "
                Case eSortOrder.InstalmentID_Desc
                    osSortInstalment = " InstalmentID DESC "

                Case eSortOrder.TransactID
                    osSortInstalment = " TransactID "
                Case eSortOrder.TransactID_Desc
                    osSortInstalment = " TransactID DESC "

                Case eSortOrder.TransactNo
                    osSortInstalment = " TransactNo "
                Case eSortOrder.TransactNo_Desc
                    osSortInstalment = " TransactNo DESC "

                Case eSortOrder.TransactDate
                    osSortInstalment = " TransactDate "
                Case eSortOrder.TransactDate_Desc
                    osSortInstalment = " TransactDate DESC "

            End Select

        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the single table style each time it is set. All 33 columns are added with width 0,
    ''' and the chosen layout then widens a few of them. Widths come from Me.Width at the moment of
    ''' setting, so set this after the control has its final size, because later resizing does not
    ''' recompute them.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get

        Set(ByVal Value As eGridStyle)

            _ShowColumn = Value
            Me.TableStyles.Clear()

            'Create Table Style
            Dim dgTableStyle As New DataGridTableStyle()
            With dgTableStyle
                .MappingName = "dtInstalment_Transact"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header clicks cannot reorder the rows. Row order comes only from SortBy's ORDER
                ' BY.
                .AllowSorting = False
            End With

            'Create Column Style
            Dim dgcInstalmentID As New DataGridTextBoxColumn()
            Dim dgcFromTransactID As New DataGridTextBoxColumn()
            Dim dgcToTransactID As New DataGridTextBoxColumn()
            Dim dgcFromAccountID As New DataGridTextBoxColumn()
            Dim dgcToAccountID As New DataGridTextBoxColumn()
            Dim dgcFromCurrencyID As New DataGridTextBoxColumn()
            Dim dgcToCurrencyID As New DataGridTextBoxColumn()

            Dim dgcFromTransactDate As New DataGridTextBoxColumn()
            Dim dgcToTransactDate As New DataGridTextBoxColumn()
            Dim dgcFromTransactNo As New DataGridTextBoxColumn()
            Dim dgcToTransactNo As New DataGridTextBoxColumn()
            Dim dgcBillNo As New DataGridTextBoxColumn()
            Dim dgcInvoiceNo As New DataGridTextBoxColumn()
            Dim dgcFromTransactDescription As New DataGridTextBoxColumn()
            Dim dgcToTransactDescription As New DataGridTextBoxColumn()
            Dim dgcFromAccountCodeNo As New DataGridTextBoxColumn()
            Dim dgcToAccountCodeNo As New DataGridTextBoxColumn()
            Dim dgcFromAccountOrgID As New DataGridTextBoxColumn()
            Dim dgcToAccountOrgID As New DataGridTextBoxColumn()
            Dim dgcFromSymbol As New DataGridTextBoxColumn()
            Dim dgcToSymbol As New DataGridTextBoxColumn()

            Dim dgcPurchaseInstID As New DataGridTextBoxColumn()
            Dim dgcOrderInstID As New DataGridTextBoxColumn()
            Dim dgcInvoicePerID As New DataGridTextBoxColumn()
            Dim dgcInvoiceAttention As New DataGridTextBoxColumn()

            Dim dgcSystemDebit As New DataGridTextBoxColumn()
            Dim dgcSystemCredit As New DataGridTextBoxColumn()
            Dim dgcTransactDebit As New DataGridTextBoxColumn()
            Dim dgcTransactCredit As New DataGridTextBoxColumn()
            Dim dgcFromTransactNote As New DataGridTextBoxColumn()
            Dim dgcToTransactNote As New DataGridTextBoxColumn()
            Dim dgcFromAccountNo As New DataGridTextBoxColumn()
            Dim dgcToAccountNo As New DataGridTextBoxColumn()
            Dim dgcChequeOut As New DataGridBoolColumn()

            ' A zero width hides a column while keeping its position, and sbrTransferToVariable
            ' depends on those positions.
            With dgcInstalmentID
                .MappingName = "InstalmentID"
                .HeaderText = "InsID"
                .Width = 0
            End With

            With dgcFromTransactID
                .MappingName = "FromTransactID"
                .HeaderText = "FrTrnID"
                .Width = 0
            End With

            With dgcToTransactID
                .MappingName = "ToTransactID"
                .HeaderText = "ToTrnID"
                .Width = 0
            End With

            With dgcPurchaseInstID
                .MappingName = "PurchaseInstID"
                .HeaderText = "PurIID"
                .Width = 0
            End With

            With dgcOrderInstID
                .MappingName = "OrderInstID"
                .HeaderText = "OrdIID"
                .Width = 0
            End With

            With dgcFromAccountID
                .MappingName = "FromAccID"
                .HeaderText = "FrAccID"
                .Width = 0
            End With

            With dgcToAccountID
                .MappingName = "ToAccID"
                .HeaderText = "ToAccID"
                .Width = 0
            End With

            With dgcFromCurrencyID
                .MappingName = "FromCurID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            With dgcToCurrencyID
                .MappingName = "ToCurID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            With dgcFromTransactDate
                .MappingName = "FromTransactDate"
                .HeaderText = "Trn Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            With dgcFromTransactNo
                .MappingName = "FromTransactNo"
                .HeaderText = "Trn No"
                .Width = 0
            End With

            With dgcToTransactDate
                .MappingName = "ToTransactDate"
                .HeaderText = "Trn Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            With dgcToTransactNo
                .MappingName = "ToTransactNo"
                .HeaderText = "Trn No"
                .Width = 0
            End With

            With dgcBillNo
                .MappingName = "BillNo"
                .HeaderText = "Bill No"
                .Width = 0
            End With

            With dgcInvoiceNo
                .MappingName = "InvoiceNo"
                .HeaderText = "Invoice No"
                .Width = 0
            End With

            With dgcFromTransactDescription
                .MappingName = "FromTransactDescription"
                .HeaderText = "Description"
                .Width = 0
            End With

            With dgcToTransactDescription
                .MappingName = "ToTransactDescription"
                .HeaderText = "Description"
                .Width = 0
            End With

            With dgcFromAccountCodeNo
                .MappingName = "FromAccountCodeNo"
                .HeaderText = "From Account"
                .Width = 0
            End With

            With dgcFromAccountOrgID
                .MappingName = "FromAccountOrgID"
                .HeaderText = "From Acc OrgID"
                .Width = 0
            End With

            With dgcFromSymbol
                .MappingName = "FromSymbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            With dgcSystemDebit
                .MappingName = "SystemDebit"
                .HeaderText = "SysDebit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            With dgcTransactDebit
                .MappingName = "TransactDebit"
                .HeaderText = "Debit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            With dgcToAccountCodeNo
                .MappingName = "ToAccountCodeNo"
                .HeaderText = "To Account"
                .Width = 0
            End With

            With dgcToAccountOrgID
                .MappingName = "ToAccountOrgID"
                .HeaderText = "To Acc OrgID"
                .Width = 0
            End With

            With dgcToSymbol
                .MappingName = "ToSymbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            With dgcInvoicePerID
                .MappingName = "InvoicePerID"
                .HeaderText = "InvPerID"
                .Width = 0
            End With

            With dgcInvoiceAttention
                .MappingName = "InvoiceAttention"
                .HeaderText = "Invoice Attention"
                .Width = 0
            End With

            With dgcSystemCredit
                .MappingName = "SystemCredit"
                .HeaderText = "SysCredit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            With dgcTransactCredit
                .MappingName = "TransactCredit"
                .HeaderText = "Credit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            With dgcFromTransactNote
                .MappingName = "FromTransactNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            With dgcToTransactNote
                .MappingName = "ToTransactNote"
                .HeaderText = "Note"
                .Width = 0
            End With

            With dgcFromAccountNo
                .MappingName = "FromAccountNo"
                .HeaderText = "From Acc No"
                .Width = 0
            End With

            With dgcToAccountNo
                .MappingName = "ToAccountNo"
                .HeaderText = "To Acc No"
                .Width = 0
            End With

            With dgcChequeOut
                .MappingName = "ChequeOut"
                .HeaderText = "Cheq"
                .Width = 0
            End With

            With dgTableStyle.GridColumnStyles

                Select Case _ShowColumn

                    ' The fixed widths 70+90+40+40 equal the 240 subtracted, and the rest is split
                    ' 40/40/20. For example, with Me.Width 600: 600-57-240 = 303, so description
                    ' and account become 303*0.4 = 121.2, rounded to 121, and debit becomes 60.6,
                    ' rounded to 61.
                    Case eGridStyle.PayInstalment_Auto
                        dgcFromTransactDate.Width = 70
                        dgcFromTransactNo.Width = 90
                        dgcFromTransactDescription.Width = _
                            (Me.Width - iRowHeaderWidth - 240) * 0.4
                        dgcFromAccountCodeNo.Width = _
                            (Me.Width - iRowHeaderWidth - 240) * 0.4
                        With dgcFromSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcTransactDebit
                            .Width = _
                                (Me.Width - iRowHeaderWidth - 240) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcChequeOut
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    ' The fixed widths 70+90+40 equal the 200 subtracted. For example, with
                    ' Me.Width 600: 343*0.4 = 137.2, rounded to 137 for description and account,
                    ' and 68.6, rounded to 69, for credit.
                    Case eGridStyle.CollectInstalment_Auto
                        dgcToTransactDate.Width = 70
                        dgcToTransactNo.Width = 90
                        dgcToTransactDescription.Width = _
                            (Me.Width - iRowHeaderWidth - 200) * 0.4
                        dgcToAccountCodeNo.Width = _
                            (Me.Width - iRowHeaderWidth - 200) * 0.4
                        With dgcToSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcTransactCredit
                            .Width = _
                                (Me.Width - iRowHeaderWidth - 200) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With

                    ' The fixed widths 70+90 equal the 160 subtracted. The rest is split 45/20/35
                    ' across description, credit and account number, for example 383 giving about
                    ' 172, 77 and 134.
                    Case eGridStyle.DeductForBill_Auto
                        dgcFromTransactDate.Width = 70
                        dgcBillNo.Width = 90
                        dgcFromTransactDescription.Width = _
                            (Me.Width - iRowHeaderWidth - 160) * 0.45
                        With dgcTransactCredit
                            .Width = _
                                (Me.Width - iRowHeaderWidth - 160) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        dgcFromAccountNo.Width = _
                                (Me.Width - iRowHeaderWidth - 160) * 0.35

                    ' Same split as the bill layout, with the invoice number in place of the bill
                    ' number.
                    Case eGridStyle.DeductForInvoice_Auto
                        dgcFromTransactDate.Width = 70
                        dgcInvoiceNo.Width = 90
                        dgcFromTransactDescription.Width = _
                            (Me.Width - iRowHeaderWidth - 160) * 0.45
                        With dgcTransactCredit
                            .Width = _
                                (Me.Width - iRowHeaderWidth - 160) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        dgcFromAccountNo.Width = _
                                (Me.Width - iRowHeaderWidth - 160) * 0.35

                End Select

                ' This Add order sets column indexes 0 to 32, and it must match the positional
                ' reads in sbrTransferToVariable.
                .Add(dgcInstalmentID)
                .Add(dgcFromTransactID)
                .Add(dgcToTransactID)
                .Add(dgcFromAccountID)
                .Add(dgcFromAccountOrgID)
                .Add(dgcToAccountID)
                .Add(dgcToAccountOrgID)
                .Add(dgcPurchaseInstID)
                .Add(dgcOrderInstID)
                .Add(dgcFromCurrencyID)
                .Add(dgcToCurrencyID)
                .Add(dgcFromTransactDate)
                .Add(dgcToTransactDate)
                .Add(dgcFromTransactNo)
                .Add(dgcToTransactNo)
                .Add(dgcBillNo)
                .Add(dgcInvoiceNo)
                .Add(dgcFromTransactDescription)
                .Add(dgcToTransactDescription)
                .Add(dgcFromAccountCodeNo)
                .Add(dgcFromSymbol)
                .Add(dgcSystemDebit)
                .Add(dgcTransactDebit)
                .Add(dgcToAccountCodeNo)
                .Add(dgcToSymbol)
                .Add(dgcSystemCredit)
                .Add(dgcTransactCredit)
                .Add(dgcFromAccountNo)
                .Add(dgcFromTransactNote)
                .Add(dgcToTransactNote)
                .Add(dgcInvoicePerID)
                .Add(dgcInvoiceAttention)
                .Add(dgcChequeOut)

            End With

            ' TableStyles was cleared at the start of this setter, so only this style remains.
            Me.TableStyles.Add(dgTableStyle)

        End Set
    End Property
End Class
