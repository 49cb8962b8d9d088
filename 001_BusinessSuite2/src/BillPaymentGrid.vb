' Shows supplier bill instalments from the vSupplierBillInstruction view in a read-only data grid
' and hands the selected row to callers through public fields. Callers set the FindBy, FindFrom
' and FindTill properties, which only store WHERE fragments, and SortBy, which stores the ORDER BY
' text. None of these query the database until LoadBillPayment runs the SELECT and rebinds the
' grid to a fresh DataView. The ViewBy properties instead filter that already loaded DataView in
' memory and rebind at once. ShowColumn builds the table style whose column order the positions
' read in TransferToVariable depend on, so the two must change together.
Imports System.Data.SqlClient

Partial Public Class BillPaymentGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        fsFindBillInstID = " BillInstID > 0 "

        ' Every other WHERE fragment starts with AND, so fsFindBillInstID must always hold a
        ' condition of its own. These defaults are set here because a load can run before any Find
        ' or Sort property is set.
        osSortBillPayment = " BillInstID "

        ' Same text ViewByBillInstID writes when no id is given, so sbrViewBillPayment compares
        ' like with like.
        vsFilterBillInstID = "BillInstID >0 "
    End Sub

    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' iRowCount comes from the last fill and is 0 before it or after a failure; iRowIndex is the
    ''' grid row read by the last TransferToVariable and is negative when none is current.
    ''' </summary>
    Private iRowCount, iRowIndex As Integer

    ''' <summary>
    ''' Stays True except while LoadBillPayment is filling, so NotLoadDataSet reports False only
    ''' during a reload.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean
    Private sEagleControlString As String

    ''' <summary>
    ''' Replaced by a new view on each load; the ViewBy filters act on whichever instance is
    ''' current.
    ''' </summary>
    Private dvBillPayment As New DataView
    ''' <summary>
    ''' The same DataSet object is kept for the control's life: it is cleared and refilled, and the
    ''' DataSet property hands callers this live object.
    ''' </summary>
    Private dsBillPayment As New DataSet

    ''' <summary>
    ''' Subtracted from the control's width when ShowColumn sizes the proportional columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Filled by TransferToVariable from the current grid row, or reset to defaults (id 0, currency
    ''' -1, empty text, today's date, zero amounts) when there is none.
    ''' </summary>
    Public piBillInstID, piCurrencyID As Integer
    Public psBillNo As String
    Public ptBillRemark As String
    Public pyBillDate, pyPaymentDate As Date
    Public pmBillInstAmount, pmBillInstPaid, pmBillInstBalance As Decimal


    ''' <summary>
    ''' Rereads the database with the current Find and Sort settings; the flag brackets the fill so
    ''' that NotLoadDataSet can be checked while the grid rebinds.
    ''' </summary>
    Public Sub LoadBillPayment()
        _NotLoadDataSet = False


        sbrFillBillPaymentGrid()

        _NotLoadDataSet = True

    End Sub

    ''' <summary>
    ''' The public fields are only refreshed by this call, so callers must call it after the
    ''' selection changes.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    Public ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsBillPayment
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' Any value other than eDesign.No sets bDesign True.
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

#Region " Fill BillPayment Grid "

    ''' <summary>
    ''' Builds the connection string from the shared settings on mdiBusinessSuite2 and joins the
    ''' stored WHERE fragments and sort text into one SELECT. It then fills
    ''' dtSupplierBillInstruction and binds the grid to a new, unfiltered DataView of that table.
    ''' </summary>
    Private Sub sbrFillBillPaymentGrid()

        Dim SQLcmdBillPayment As SqlClient.SqlCommand
        Dim SQLconnBillPayment As SqlClient.SqlConnection
        Dim SQLdaBillInstruction As SqlClient.SqlDataAdapter
        Dim SQLstring As String

        ' An empty USER_ID selects Windows integrated login; otherwise LOCAL_ADMIN chooses the sa
        ' login with SA_PASSWORD, and any other case uses the stored user name and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + ";DataBase =" + _
               mdiBusinessSuite2.DATABASE + ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + "; DataBase =" + _
               mdiBusinessSuite2.DATABASE + "; User ID=sa" + "; Password=" + mdiBusinessSuite2.SA_PASSWORD + "; "
        Else
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + "; DataBase =" + _
               mdiBusinessSuite2.DATABASE + "; User ID=" + mdiBusinessSuite2.USER_ID + "; Password=" + mdiBusinessSuite2.PASSWORD + "; "
        End If

        SQLconnBillPayment = New System.Data.SqlClient.SqlConnection(sEagleControlString)

        SQLcmdBillPayment = New System.Data.SqlClient.SqlCommand()
        ' Example with the defaults plus FindBySupplierID = 5 and SortBy = BillDate_Desc: SELECT *
        ' FROM vSupplierBillInstruction WHERE  BillInstID > 0  AND SupplierID = 5  ORDER BY
        ' BillDate DESC . Fragments that were never set are Nothing and concatenate as empty text.
        SQLstring = "SELECT * FROM vSupplierBillInstruction WHERE " + fsFindBillInstID _
                        + fsFindFieldID + fsFindSupplierID + fsFindORGANIZATION_ID _
                        + fsFindBillNo + fsFindBillPaymentDone + fsFindBillPeriod _
                        + fsFindPaymentPeriod + " ORDER BY " + osSortBillPayment

        SQLdaBillInstruction = New System.Data.SqlClient.SqlDataAdapter(SQLstring, SQLconnBillPayment)
        ' Only the bill number is passed as a parameter; its fragment names @BillNo, so the value
        ' must be added whenever that fragment is present.
        If fsFindBillNo <> "" Then
            SQLdaBillInstruction.SelectCommand.Parameters.AddWithValue("@BillNo", fsFindBillNoValue)
        End If
        ' The grid is detached before the shared DataSet is cleared, so it is not bound to a table
        ' while that table is emptied and refilled.
        Me.DataSource = Nothing
        dsBillPayment.Clear()
        iRowCount = 0
        Try
            SQLdaBillInstruction.Fill(dsBillPayment, "dtSupplierBillInstruction")

            iRowCount = dsBillPayment.Tables("dtSupplierBillInstruction").Rows.Count
            ' A new DataView has no RowFilter, so a ViewBy filter stops applying after a reload.
            ' It applies again only when a ViewBy property is next set; sbrViewBillPayment then
            ' sees that the filter differs and reapplies it.
            dvBillPayment = New DataView(dsBillPayment.Tables("dtSupplierBillInstruction"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvBillPayment.AllowNew = False
            Me.DataSource = dvBillPayment

        Catch ex As Exception
            ' The dataset was already cleared, so after a failure the grid shows whatever the
            ' table now holds, and iRowCount is 0.
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

#Region " TransferToVariable "

    ''' <summary>
    ''' Reads the current grid row by column position. The positions follow the order in which
    ''' ShowColumn adds columns: 0 BillInstID, 1 CurrencyID, 2 BillNo, 3 BillDate, 5 BillInstAmount,
    ''' 6 BillInstPaid, 7 BillInstBalance, 8 PaymentDate and 9 BillRemark. Position 4 is the
    ''' currency symbol and is not read.
    ''' </summary>
    Private Sub sbrTransferToVariable()

        iRowIndex = Me.CurrentRowIndex

        If iRowIndex >= 0 Then
            ' A null id in the first column gets the same defaults as having no current row.
            If Not IsDBNull(Me(iRowIndex, 0)) = True Then
                Dim miColumns As eGridStyle
                miColumns = _ShowColumn

                ' Only column 0 is checked for DBNull; the other values are converted implicitly
                ' when assigned to the typed fields.
                piBillInstID = Me(iRowIndex, 0)
                piCurrencyID = Me(iRowIndex, 1)
                psBillNo = Me(iRowIndex, 2)
                pyBillDate = Me(iRowIndex, 3)
                pmBillInstAmount = Me(iRowIndex, 5)
                pmBillInstPaid = Me(iRowIndex, 6)
                pmBillInstBalance = Me(iRowIndex, 7)
                pyPaymentDate = Me(iRowIndex, 8)
                ptBillRemark = Me(iRowIndex, 9)
            Else
                piBillInstID = 0
                piCurrencyID = -1
                psBillNo = ""
                pyBillDate = Today
                pmBillInstAmount = 0.0
                pmBillInstPaid = 0.0
                pmBillInstBalance = 0.0
                pyPaymentDate = Today
                ptBillRemark = ""
            End If
        Else
            piBillInstID = 0
            piCurrencyID = -1
            psBillNo = ""
            pyBillDate = Today
            pmBillInstAmount = 0.0
            pmBillInstPaid = 0.0
            pmBillInstBalance = 0.0
            pyPaymentDate = Today
            ptBillRemark = ""
        End If

    End Sub

#End Region

#Region " View BillPayment Grid "

    ''' <summary>
    ''' Refilters the loaded rows in memory without going to the database, using DataView expression
    ''' syntax rather than SQL. It returns early when the combined filter is unchanged and the grid
    ''' is already bound to the view; otherwise it unbinds, sets RowFilter and rebinds.
    ''' </summary>
    Private Sub sbrViewBillPayment()
        If dvBillPayment.RowFilter = vsFilterBillInstID + vsFilterPaymentPeriod AndAlso Me.DataSource Is dvBillPayment Then Exit Sub
        Me.DataSource = Nothing
        dvBillPayment.RowFilter = vsFilterBillInstID + vsFilterPaymentPeriod
        Me.DataSource = dvBillPayment
    End Sub

#End Region

#Region " Find and Load "

    ''' <summary>
    ''' Each fragment is either empty or starts with AND, except fsFindBillInstID, which opens the
    ''' WHERE clause.
    ''' </summary>
    Private fsFindBillInstID, fsFindFieldID, fsFindSupplierID, fsFindORGANIZATION_ID As String
    Private fsFindBillNo, fsFindBillPaymentDone As String
    Private fsFindBillNoValue As String

    Private fsFindBillPeriod As String

    Private _FindByBillDate, _FindFromBillDate, _FindTillBillDate As Date

    Private fsFindPaymentPeriod As String

    Private _FindByPaymentDate, _FindFromPaymentDate, _FindTillPaymentDate As Date

    ''' <summary>
    ''' 0 gives the default of all positive ids, -2 only id 0, -3 id 0 and above, and any other
    ''' value an exact match; for example 42 gives " BillInstID = 42 ".
    ''' </summary>
    Public WriteOnly Property FindByBillInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindBillInstID = " BillInstID > 0 "
                Case -2
                    fsFindBillInstID = " BillInstID = 0 "
                Case -3
                    fsFindBillInstID = " BillInstID >= 0 "
                Case Else
                    fsFindBillInstID = " BillInstID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 drops the condition, -2 means FieldID 0, -3 any positive FieldID, and other values an
    ''' exact match.
    ''' </summary>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFieldID = ""
                Case -2
                    fsFindFieldID = " AND FieldID =0 "
                Case -3
                    fsFindFieldID = " AND FieldID >0 "
                Case Else
                    fsFindFieldID = " AND FieldID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same code scheme as FindByFieldID, applied to SupplierID.
    ''' </summary>
    Public WriteOnly Property FindBySupplierID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindSupplierID = ""
                Case -2
                    fsFindSupplierID = " AND SupplierID =0 "
                Case -3
                    fsFindSupplierID = " AND SupplierID >0 "
                Case Else
                    fsFindSupplierID = " AND SupplierID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other id filters, 0 here filters OrganizationID = 0, and only -2 drops the
    ''' condition. -3 asks for positive ids, and other negative values such as -1 fall through to an
    ''' exact match.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 To Integer.MaxValue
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

    Public WriteOnly Property FindByBillNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindBillNo = " AND BillNo = @BillNo "
                fsFindBillNoValue = Value
            Else
                fsFindBillNo = ""
                fsFindBillNoValue = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' eBoolean.None, or any unlisted value, drops the condition.
    ''' </summary>
    Public WriteOnly Property FindByBillPaymentDone() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindBillPaymentDone = " AND BillPaymentDone = 0 "
                Case eBoolean.Yes
                    fsFindBillPaymentDone = " AND BillPaymentDone = 1 "
                Case Else
                    fsFindBillPaymentDone = ""
            End Select
        End Set
    End Property


    ''' <summary>
    ''' FindByBillDate, FindFromBillDate and FindTillBillDate all write fsFindBillPeriod, so the
    ''' last one set wins. An exact date clears the stored range ends, and passing the default Date
    ''' value removes the condition.
    ''' </summary>
    Public WriteOnly Property FindByBillDate() As Date
        Set(ByVal Value As Date)
            _FindByBillDate = Value

            If Value <> #12:00:00 AM# Then
                fsFindBillPeriod = " AND BillDate = '" + Value.Date.ToString("yyy-MM-dd") + "'"
            Else
                fsFindBillPeriod = ""
            End If

            _FindFromBillDate = #12:00:00 AM#
            _FindTillBillDate = #12:00:00 AM#
        End Set
    End Property

    ''' <summary>
    ''' When the end is unset, the range runs to the fixed far-future end date. When the end is
    ''' earlier than the new start, the end is pulled up to the start; for example, an end on the
    ''' 10th and a new start on the 12th give BETWEEN the 12th AND the 12th.
    ''' </summary>
    Public WriteOnly Property FindFromBillDate() As Date
        Set(ByVal Value As Date)
            _FindFromBillDate = Value

            If Value <> #12:00:00 AM# Then
                If _FindTillBillDate < _FindFromBillDate Then
                    If _FindTillBillDate = #12:00:00 AM# Then
                        _FindTillBillDate = #12/31/2078#
                    Else
                        _FindTillBillDate = _FindFromBillDate
                    End If
                End If

                fsFindBillPeriod = " AND BillDate BETWEEN '" + _FindFromBillDate.Date.ToString("yyy-MM-dd") + "' AND '" + _FindTillBillDate.Date.ToString("yyy-MM-dd") + "'"
            Else
                fsFindBillPeriod = ""
            End If

            _FindByBillDate = #12:00:00 AM#
        End Set
    End Property

    ''' <summary>
    ''' Mirrors FindFromBillDate: an unset start becomes the fixed early start date, and a start
    ''' later than the new end is moved down to that end. Setting the default Date value clears only
    ''' the condition, not the stored start.
    ''' </summary>
    Public WriteOnly Property FindTillBillDate() As Date
        Set(ByVal Value As Date)
            _FindTillBillDate = Value

            If Value <> #12:00:00 AM# Then
                If _FindFromBillDate > _FindTillBillDate Or _FindFromBillDate = #12:00:00 AM# Then
                    If _FindFromBillDate = #12:00:00 AM# Then
                        _FindFromBillDate = #1/1/1920#
                    Else
                        _FindFromBillDate = _FindTillBillDate
                    End If
                End If

                fsFindBillPeriod = " AND BillDate BETWEEN '" + _FindFromBillDate.Date.ToString("yyy-MM-dd") + "' AND '" + _FindTillBillDate.Date.ToString("yyy-MM-dd") + "'"
            Else
                fsFindBillPeriod = ""
            End If

            _FindByBillDate = #12:00:00 AM#
        End Set
    End Property


    ''' <summary>
    ''' Same scheme as the three bill date properties, applied to PaymentDate through
    ''' fsFindPaymentPeriod and its own stored range ends.
    ''' </summary>
    Public WriteOnly Property FindByPaymentDate() As Date
        Set(ByVal Value As Date)
            _FindByPaymentDate = Value

            If Value <> #12:00:00 AM# Then
                fsFindPaymentPeriod = " AND PaymentDate = '" + Value.Date.ToString("yyy-MM-dd") + "'"
            Else
                fsFindPaymentPeriod = ""
            End If

            _FindFromPaymentDate = #12:00:00 AM#
            _FindTillPaymentDate = #12:00:00 AM#
        End Set
    End Property

    Public WriteOnly Property FindFromPaymentDate() As Date
        Set(ByVal Value As Date)
            _FindFromPaymentDate = Value

            If Value <> #12:00:00 AM# Then
                If _FindTillPaymentDate < _FindFromPaymentDate Then
                    If _FindTillPaymentDate = #12:00:00 AM# Then
                        _FindTillPaymentDate = #12/31/2078#
                    Else
                        _FindTillPaymentDate = _FindFromPaymentDate
                    End If
                End If

                fsFindPaymentPeriod = " AND PaymentDate BETWEEN '" + _FindFromPaymentDate.Date.ToString("yyy-MM-dd") + "' AND '" + _FindTillPaymentDate.Date.ToString("yyy-MM-dd") + "'"
            Else
                fsFindPaymentPeriod = ""
            End If

            _FindByPaymentDate = #12:00:00 AM#
        End Set
    End Property

    Public WriteOnly Property FindTillPaymentDate() As Date
        Set(ByVal Value As Date)
            _FindTillPaymentDate = Value

            If Value <> #12:00:00 AM# Then
                If _FindFromPaymentDate > _FindTillPaymentDate Or _FindFromPaymentDate = #12:00:00 AM# Then
                    If _FindFromPaymentDate = #12:00:00 AM# Then
                        _FindFromPaymentDate = #1/1/1920#
                    Else
                        _FindFromPaymentDate = _FindTillPaymentDate
                    End If
                End If

                fsFindPaymentPeriod = " AND PaymentDate BETWEEN '" + _FindFromPaymentDate.Date.ToString("yyy-MM-dd") + "' AND '" + _FindTillPaymentDate.Date.ToString("yyy-MM-dd") + "'"
            Else
                fsFindPaymentPeriod = ""
            End If

            _FindByPaymentDate = #12:00:00 AM#
        End Set
    End Property

    ''' <summary>
    ''' Filter texts for the in-memory DataView. Their concatenation is compared with the view's
    ''' RowFilter, and the period part starts with AND, so the id part must never be empty.
    ''' </summary>
    Private vsFilterBillInstID, vsFilterPaymentPeriod As String

    ''' <summary>
    ''' Any value of 0 or less shows every positive id; each set reapplies the view filter at once.
    ''' </summary>
    Public WriteOnly Property ViewByBillInstID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterBillInstID = "BillInstID = " & Value.ToString
            Else
                vsFilterBillInstID = "BillInstID >0 "
            End If

            sbrViewBillPayment()
        End Set
    End Property


    Private _ViewByPaymentDate, _ViewFromPaymentDate, _ViewTillPaymentDate As Date

    ''' <summary>
    ''' Dates before the fixed cutoff date count as unset and drop the condition; the Find
    ''' properties test for the default Date value instead.
    ''' </summary>
    Public WriteOnly Property ViewByPaymentDate() As Date
        Set(ByVal Value As Date)
            _ViewByPaymentDate = Value

            If Value >= #1/1/2000# Then
                vsFilterPaymentPeriod = " AND PaymentDate = '" + Value.Date.ToString("yyy-MM-dd") + "'"
            Else
                vsFilterPaymentPeriod = ""
            End If

            _ViewFromPaymentDate = #12:00:00 AM#
            _ViewTillPaymentDate = #12:00:00 AM#

            sbrViewBillPayment()
        End Set
    End Property

    ''' <summary>
    ''' When the end is unset (before the cutoff) or earlier than the new start, the end becomes the
    ''' start, so setting only a start shows just that day. The Find properties instead open the
    ''' range to a far-future date.
    ''' </summary>
    Public WriteOnly Property ViewFromPaymentDate() As Date
        Set(ByVal Value As Date)
            _ViewFromPaymentDate = Value

            If Value >= #1/1/2000# Then
                If _ViewTillPaymentDate < #1/1/2000# Or _ViewTillPaymentDate < _ViewFromPaymentDate Then
                    _ViewTillPaymentDate = _ViewFromPaymentDate
                End If

                vsFilterPaymentPeriod = " AND PaymentDate >= '" + _ViewFromPaymentDate.Date.ToString("yyy-MM-dd") + "' AND PaymentDate <= '" + _ViewTillPaymentDate.Date.ToString("yyy-MM-dd") + "'"
            Else
                vsFilterPaymentPeriod = ""
            End If

            _ViewByPaymentDate = #12:00:00 AM#

            sbrViewBillPayment()
        End Set
    End Property

    ''' <summary>
    ''' Mirrors ViewFromPaymentDate: an unset start, or one later than the new end, is moved to that
    ''' end.
    ''' </summary>
    Public WriteOnly Property ViewTillPaymentDate() As Date
        Set(ByVal Value As Date)
            _ViewTillPaymentDate = Value

            If Value >= #1/1/2000# Then
                If _ViewFromPaymentDate < #1/1/2000# Or _ViewTillPaymentDate < _ViewFromPaymentDate Then
                    _ViewFromPaymentDate = _ViewTillPaymentDate
                End If

                vsFilterPaymentPeriod = " AND PaymentDate >= '" + _ViewFromPaymentDate.Date.ToString("yyy-MM-dd") + "' AND PaymentDate <= '" + _ViewTillPaymentDate.Date.ToString("yyy-MM-dd") + "'"
            Else
                vsFilterPaymentPeriod = ""
            End If

            _ViewByPaymentDate = #12:00:00 AM#

            sbrViewBillPayment()
        End Set
    End Property

#End Region

#Region " Sort "

    Private osSortBillPayment As String
    Private _SortBy As eSortOrder
    ''' <summary>
    ''' Changes only the ORDER BY text for the next LoadBillPayment; rows already loaded are not
    ''' resorted. A value outside eSortOrder keeps the previous sort text.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value
                Case eSortOrder.BillInstID
                    osSortBillPayment = " BillInstID "
                Case eSortOrder.BillInstID_Desc
                    osSortBillPayment = " BillInstID DESC "
                Case eSortOrder.BillDate
                    osSortBillPayment = " BillDate "
                Case eSortOrder.BillDate_Desc
                    osSortBillPayment = " BillDate DESC "
                Case eSortOrder.PaymentDate
                    osSortBillPayment = " PaymentDate "
                Case eSortOrder.PaymentDate_Desc
                    osSortBillPayment = " PaymentDate DESC "
            End Select
        End Set
    End Property

    Private GridStyle As String
    Private csColumn As String
    Private _ShowColumn As eGridStyle
    ''' <summary>
    ''' Rebuilds the single table style from scratch. MappingName must equal the table name used in
    ''' the fill, or the style is not applied. Every column starts at width 0 and stays hidden
    ''' unless the chosen layout sizes it.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            Me.TableStyles.Clear()

            Dim objTableStyle As New DataGridTableStyle

            With objTableStyle
                .MappingName = "dtSupplierBillInstruction"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            Dim objColumnBillInstID, objColumnCurrencyID As DataGridTextBoxColumn
            Dim objColumnSupplierID As DataGridTextBoxColumn
            Dim objColumnPaymentDate, objColumnBillNo, objColumnBillPeriod, objColumnRemark As DataGridTextBoxColumn
            Dim objColumnBillPaymentDone As DataGridBoolColumn
            Dim objColumnCurrency, objColumnTotalAmount As DataGridTextBoxColumn
            Dim objColumnCurrencyName, objColumnBillInstPaid, objColumnBillInstBalance As DataGridTextBoxColumn

            objColumnBillInstID = New DataGridTextBoxColumn
            With objColumnBillInstID
                .MappingName = "BillInstID"
                .HeaderText = "BilIID"
                .Width = 0
            End With

            objColumnSupplierID = New DataGridTextBoxColumn
            With objColumnSupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0
            End With

            objColumnCurrencyID = New DataGridTextBoxColumn
            With objColumnCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            objColumnBillNo = New DataGridTextBoxColumn
            With objColumnBillNo
                .MappingName = "BillNo"
                .HeaderText = "Bill No"
                .Width = 0
            End With

            objColumnBillPeriod = New DataGridTextBoxColumn
            With objColumnBillPeriod
                .MappingName = "BillDate"
                .HeaderText = "Bill Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            objColumnPaymentDate = New DataGridTextBoxColumn
            With objColumnPaymentDate
                .MappingName = "PaymentDate"
                .HeaderText = "Pay Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            objColumnCurrency = New DataGridTextBoxColumn
            With objColumnCurrency
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            objColumnTotalAmount = New DataGridTextBoxColumn
            With objColumnTotalAmount
                .MappingName = "BillInstAmount"
                .HeaderText = "Grand Total"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            objColumnBillInstPaid = New DataGridTextBoxColumn
            With objColumnBillInstPaid
                .MappingName = "BillInstPaid"
                .HeaderText = "Paid"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            objColumnBillInstBalance = New DataGridTextBoxColumn
            With objColumnBillInstBalance
                .MappingName = "BillInstBalance"
                .HeaderText = "Balance"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            objColumnCurrencyName = New DataGridTextBoxColumn
            With objColumnCurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            objColumnRemark = New DataGridTextBoxColumn
            With objColumnRemark
                .MappingName = "BillRemark"
                .HeaderText = "Remark"
                .Width = 0
            End With

            objColumnBillPaymentDone = New DataGridBoolColumn
            With objColumnBillPaymentDone
                .MappingName = "BillPaymentDone"
                .HeaderText = "Paid"
                .Width = 0
            End With

            With objTableStyle.GridColumnStyles()

                Select Case _ShowColumn
                    Case eGridStyle.BillPayment_Auto
                        ' The 200 pixels reserved match the fixed widths set here (80 + 40 + 80),
                        ' and the five proportional columns share the rest equally. Example: a
                        ' Width of 757 leaves 757 - 57 - 200 = 500, so each takes 100, and 57 +
                        ' 200 + 500 fills the control.
                        objColumnBillNo.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                        objColumnBillPeriod.Width = 80
                        With objColumnCurrency
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With objColumnTotalAmount
                            .Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With objColumnBillInstPaid
                            .Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With objColumnBillInstBalance
                            .Width = (Me.Width - iRowHeaderWidth - 200) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        objColumnPaymentDate.Width = 80
                        objColumnRemark.Width = (Me.Width - iRowHeaderWidth - 200) * 0.2

                End Select

                ' The order of these Add calls fixes the column positions that
                ' sbrTransferToVariable reads. BillInstID and CurrencyID keep width 0, so they can
                ' be read without being shown.
                .Add(objColumnBillInstID)
                .Add(objColumnCurrencyID)
                .Add(objColumnBillNo)
                .Add(objColumnBillPeriod)
                .Add(objColumnCurrency)
                .Add(objColumnTotalAmount)
                .Add(objColumnBillInstPaid)
                .Add(objColumnBillInstBalance)
                .Add(objColumnPaymentDate)
                .Add(objColumnRemark)
            End With
            Me.TableStyles.Add(objTableStyle)
        End Set
    End Property

#End Region

#Region " Enums "

    ''' <summary>
    ''' None means no payment-done condition in FindByBillPaymentDone.
    ''' </summary>
    Public Enum eBoolean As Integer
        None = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum eDesign As Integer
        No = 0
        Yes = 1
    End Enum

    Public Enum eGridStyle As Integer
        BillPayment_Auto = 0
    End Enum

    ''' <summary>
    ''' Each member maps to one ORDER BY text in SortBy.
    ''' </summary>
    Public Enum eSortOrder As Integer
        BillInstID = 0
        BillInstID_Desc = 1
        BillDate = 2
        BillDate_Desc = 3
        PaymentDate = 4
        PaymentDate_Desc = 5
    End Enum

#End Region

End Class
