' Lists rows of the vTransact_Voucher view in a read-only data grid, filtered and sorted by
' criteria that callers set beforehand. Each Find and SortBy setter only rewrites a private SQL
' fragment; nothing is queried until LoadVoucher joins the fragments into one SELECT, fills the
' table dtTransact_Voucher and binds a fresh view to the grid. ShowColumn builds the table style
' mapped to that same table name, and the order in which it adds columns fixes the cell positions
' that TransferToVariable reads. TransferToVariable then copies the current row into the public
' fields, or resets them to defaults when there is no usable row.
Imports System.Data.SqlClient
Partial Public Class VoucherGrid

    Private MDI As New BusinessSuite2.mdiBusinessSuite2
    ''' <summary>
    ''' Row count of the last successful fill, exposed through RowCount.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Row index captured by the last TransferToVariable call, not kept in step with the grid's
    ''' selection.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadVoucher is running the fill, and True at every other time, including
    ''' right after construction.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    ''' <summary>
    ''' Rebuilt on every fill from the main form's shared settings, so changes to those settings
    ''' take effect on the next load.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' Replaced with a new view over the filled table on each successful fill.
    ''' </summary>
    Private dvVoucher As New DataView
    ''' <summary>
    ''' One DataSet instance for the control's lifetime; each fill clears it and refills it, so the
    ''' reference returned by DataSet stays the same.
    ''' </summary>
    Private dsVoucher As New DataSet
    ''' <summary>
    ''' Subtracted from the grid width before the proportional column widths are worked out in
    ''' ShowColumn.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    ' Transact
    Public piTransactID As Integer
    ' VoucherID
    Public piVoucherID As Integer
    ''' <summary>
    ''' The public fields below are a snapshot of the selected row, written only by
    ''' TransferToVariable; they do not change when the selection moves until that method is called
    ''' again.
    ''' </summary>
    Public piVoucherPerID As Integer
    Public piCompanyID As Integer
    Public piPersonID As Integer
    Public piEmployeeID As Integer
    ''' <summary>
    ''' Reset to -1, not 0, when there is no usable row, unlike the other IDs.
    ''' </summary>
    Public piCurrencyID As Integer
    Public psVoucherNo As String
    Public psTransactDescription As String
    Public psVoucherAttention, psVoucherTo As String
    Public ptVoucherAddress As String
    Public ptTransactVoucherNote As String
    ''' <summary>
    ''' When no row is usable, both dates default to Today; a NULL VoucherDate on a real row also
    ''' becomes Today.
    ''' </summary>
    Public pyTransactDate, pyVoucherDate As Date
    Public pmTransactDebit, pmTransactCredit As Decimal
    Public pbVoucherPrint As Boolean
    Public pbDisconCompany, pbDisconPerson As Boolean
    Public pbIsReceipt As Boolean

    ''' <summary>
    ''' The constructor gives the query its defaults: the leading condition matches rows where
    ''' either ID is positive, and rows are sorted by VoucherNo. Every other fragment is still
    ''' Nothing, which VB concatenates as an empty string.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This fragment must never be empty because it follows WHERE directly; every other
        ' fragment starts with AND. With the defaults, the query is SELECT * FROM
        ' vTransact_Voucher WHERE (TransactID > 0 Or VoucherID > 0) ORDER BY VoucherNo.
        fsFindTransactID = " (TransactID > 0 Or VoucherID > 0) "
        osSortVoucher = " VoucherNo "
    End Sub

#Region " Enumeration "
    ''' <summary>
    ''' ShowColumn handles Voucher_Auto, the only member.
    ''' </summary>
    Public Enum eGridStyle
        Voucher_Auto
    End Enum
    Public Enum eDesign
        No
        Yes
    End Enum
    ''' <summary>
    ''' Each member maps to one ORDER BY clause in SortBy; the _Desc members add DESC.
    ''' </summary>
    Public Enum eSortOrder
        VoucherID
        VoucherID_Desc
        TransactID
        TransactID_Desc
        VoucherNo
        VoucherNo_Desc
        VoucherDate
        VoucherDate_Desc
    End Enum
    ''' <summary>
    ''' FindByTransactType turns these members into comparisons of TransactDebit with
    ''' TransactCredit.
    ''' </summary>
    Public Enum eTransactType
        All
        PAY
        COLLECT
        CONTRA
        NOT_DEPOSIT 'Debit <> Credit includes payment & collection
        NONE
    End Enum
    ''' <summary>
    ''' None means that no condition is added; Yes and No test the column for 1 and 0.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum
    ''' <summary>
    ''' RECEIPT and PAYMENT_VOUCHER filter on IsReceipt being 1 or 0.
    ''' </summary>
    Public Enum eVoucherType
        All
        RECEIPT
        PAYMENT_VOUCHER
    End Enum
#End Region

#Region " Property Variable "
    ''' <summary>
    ''' Leading WHERE condition, without AND; FindByTransactID rewrites it.
    ''' </summary>
    Private fsFindTransactID As String
    Private fsFindVoucherID As String
    Private fsFindAccountOrgID As String
    Private fsFindVoucherOrgID As String
    Private fsFindTransactType As String
    Private fsFindVoucherType As String
    Private fsFindContra As String
    Private fsFindVoucherPrint As String

    ''' <summary>
    ''' The period fragments are shared by the exact-date setter and the range setters, so whichever
    ''' setter runs last decides the date filter. The private date fields remember the other end of
    ''' a range between calls.
    ''' </summary>
    Private fsFindTransactPeriod As String
    Private _FindByTransactDate As Date
    Private _FindFromTransactDate As Date
    Private _FindTillTransactDate As Date
    Private fsFindVoucherPeriod As String
    Private _FindByVoucherDate As Date
    Private _FindFromVoucherDate As Date
    Private _FindTillVoucherDate As Date

    ''' <summary>
    ''' ORDER BY clause, set by the constructor and by SortBy.
    ''' </summary>
    Private osSortVoucher As String
    Private _SortBy As eSortOrder
    Private GridStyle As String
    Private csColumn As String
    ''' <summary>
    ''' Style chosen through ShowColumn; TransferToVariable switches on it.
    ''' </summary>
    Private _ShowColumn As eGridStyle

#End Region

    ''' <summary>
    ''' Lowers the flag only around the fill. Errors from the fill are caught inside
    ''' sbrFillVoucherGrid, so after them the flag goes back to True.
    ''' </summary>
    Public Sub LoadVoucher()
        _NotLoadDataSet = False
        sbrFillVoucherGrid()
        _NotLoadDataSet = True
    End Sub
    ''' <summary>
    ''' Public entry point; callers invoke it after the selection changes to refresh the public row
    ''' fields.
    ''' </summary>
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Set only after a successful Fill; a failed fill leaves the earlier count in place.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property
    ''' <summary>
    ''' Value captured at the last TransferToVariable call, where a negative value means there was
    ''' no current row.
    ''' </summary>
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property
    ''' <summary>
    ''' Returns the same DataSet on every call, so a caller can keep the reference across reloads.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsVoucher
        End Get
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property
    ''' <summary>
    ''' Write-only; it only sets bDesign.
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

#Region " DataGrid Procedure "
    ''' <summary>
    ''' Builds the connection string and the query, clears the old data, fills dtTransact_Voucher
    ''' and binds a new view. The table name must match the MappingName in ShowColumn so the column
    ''' styles apply.
    ''' </summary>
    Private Sub sbrFillVoucherGrid()
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim da As SqlDataAdapter
        Dim sSQLstring As String ' Holds the SQL query for the SELECT statement
        Dim ex As Exception

        ' A blank USER_ID selects Windows integrated security. Otherwise, LOCAL_ADMIN selects the
        ' sa login with SA_PASSWORD, and any other case uses the user's own credentials.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        ' The connection is not opened here; SqlDataAdapter.Fill opens a closed connection itself
        ' and closes it again afterwards.
        conn = New SqlConnection(sEagleControlString)

        ' Instantiate a new Command object 
        cmd = New SqlCommand

        ' Fragments are joined in a fixed order after the leading condition. For example, with
        ' FindByTransactType = PAY and SortBy = VoucherDate_Desc, the text becomes WHERE
        ' (TransactID > 0 Or VoucherID > 0) AND TransactDebit > TransactCredit ORDER BY
        ' VoucherDate DESC.
        sSQLstring = "SELECT * FROM vTransact_Voucher WHERE " & fsFindTransactID & fsFindVoucherID & fsFindAccountOrgID & fsFindVoucherOrgID & fsFindTransactType & fsFindVoucherType & fsFindContra & fsFindVoucherPrint & fsFindTransactPeriod & fsFindVoucherPeriod & " ORDER BY " & osSortVoucher

        ' Instantiate a new DataAdapter object 
        da = New SqlDataAdapter(sSQLstring, conn)

        ' Clear the DataSet 
        Me.DataSource = Nothing
        ' The grid is unbound before the clear, and it is rebound only inside the Try block, so if
        ' the fill fails the grid is left showing no data.
        dsVoucher.Clear()

        ' Errors from Fill and binding are caught here and shown to the user, not rethrown, so
        ' callers of LoadVoucher see no exception.
        Try
            ' Use the DataAdapter's 'Fill' method to load the returned data into the DataSet  
            da.Fill(dsVoucher, "dtTransact_Voucher")
            ' Counts the rows of the filled table itself, before any view is applied.
            iRowCount = dsVoucher.Tables("dtTransact_Voucher").Rows.Count

            ' A new view over the refreshed table, which the grid binds to in place of the old
            ' one.
            dvVoucher = New DataView(dsVoucher.Tables("dtTransact_Voucher"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvVoucher.AllowNew = False
            ' Rebinding to a view whose list name is the table name lets the table style named
            ' dtTransact_Voucher take effect.
            Me.DataSource = dvVoucher
        Catch ex
            ' Only the message is shown; the DataSet stays cleared.
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the current row's cells by column position and copies them into the public fields. The
    ''' positions follow the Add order in ShowColumn, so adding or reordering columns there means
    ''' changing every index here.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        ' A negative value means the grid has no current row, so the final Else resets everything.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            ' A NULL in the first cell (TransactID) is treated like having no row, and the fields
            ' are reset to defaults.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                ' The only branch is Case Else, so every grid style is read with the same column
                ' positions.
                Select Case _ShowColumn
                    Case Else
                        ' Item returns Object, and the assignments depend on implicit conversion
                        ' to each field's type.
                        piTransactID = Me.Item(iRowIndex, 0)
                        If Not IsDBNull(Me.Item(iRowIndex, 1)) Then
                            ' A NULL VoucherID, for example on a row with no voucher, becomes 0.
                            piVoucherID = Me.Item(iRowIndex, 1)
                        Else
                            piVoucherID = 0
                        End If

                        If Not IsDBNull(Me.Item(iRowIndex, 2)) Then
                            piVoucherPerID = Me.Item(iRowIndex, 2)
                        Else
                            piVoucherPerID = 0
                        End If

                        ' Cells 3 to 7 are converted without a DBNull check, so a NULL in any of
                        ' them raises a cast exception here.
                        piCompanyID = Me.Item(iRowIndex, 3)
                        piCurrencyID = Me.Item(iRowIndex, 4)
                        piPersonID = Me.Item(iRowIndex, 5)
                        piEmployeeID = Me.Item(iRowIndex, 6)
                        pyTransactDate = Me.Item(iRowIndex, 7)
                        If Not IsDBNull(Me.Item(iRowIndex, 8)) Then
                            pyVoucherDate = Me.Item(iRowIndex, 8)
                        Else
                            ' A NULL voucher date is replaced with today's date instead of being
                            ' left empty.
                            pyVoucherDate = Today
                        End If
                        If Not IsDBNull(Me.Item(iRowIndex, 9)) Then
                            psVoucherNo = Me.Item(iRowIndex, 9)
                        Else
                            ' NULL text cells become empty strings, so callers never get Nothing
                            ' in these fields.
                            psVoucherNo = ""
                        End If

                        If Not IsDBNull(Me.Item(iRowIndex, 10)) Then
                            psVoucherTo = Me.Item(iRowIndex, 10)
                        Else
                            psVoucherTo = ""
                        End If
                        If Not IsDBNull(Me.Item(iRowIndex, 11)) Then
                            psVoucherAttention = Me.Item(iRowIndex, 11)
                        Else
                            psVoucherAttention = ""
                        End If
                        If Not IsDBNull(Me.Item(iRowIndex, 12)) Then
                            ptVoucherAddress = Me.Item(iRowIndex, 12)
                        Else
                            ptVoucherAddress = ""
                        End If

                        If Not IsDBNull(Me.Item(iRowIndex, 13)) Then
                            psTransactDescription = Me.Item(iRowIndex, 13)
                        Else
                            psTransactDescription = ""
                        End If
                        ' Cells 15 and 16 hold debit and credit; cell 14, Symbol, is skipped.
                        pmTransactDebit = Me.Item(iRowIndex, 15)
                        pmTransactCredit = Me.Item(iRowIndex, 16)

                        ' VoucherNote (cell 18) takes priority and TransactNote (cell 17) is the
                        ' fallback. For example, if the voucher note is NULL and the transaction
                        ' note is present, the transaction note is used.
                        If Not IsDBNull(Me.Item(iRowIndex, 18)) Then
                            ptTransactVoucherNote = Me.Item(iRowIndex, 18)
                        ElseIf Not IsDBNull(Me.Item(iRowIndex, 17)) Then
                            ptTransactVoucherNote = Me.Item(iRowIndex, 17)
                        Else
                            ptTransactVoucherNote = ""
                        End If

                        ' A NULL print flag reads as not printed.
                        If Not IsDBNull(Me.Item(iRowIndex, 19)) Then
                            pbVoucherPrint = Me.Item(iRowIndex, 19)
                        Else
                            pbVoucherPrint = False
                        End If

                        ' Like cells 3 to 7, these two flags have no DBNull check.
                        pbDisconCompany = Me.Item(iRowIndex, 20)
                        pbDisconPerson = Me.Item(iRowIndex, 21)
                        ' A NULL IsReceipt reads as False, so such a row counts as a payment
                        ' voucher.
                        If Not IsDBNull(Me.Item(iRowIndex, 22)) Then
                            pbIsReceipt = Me.Item(iRowIndex, 22)
                        Else
                            pbIsReceipt = False
                        End If

                End Select
            Else
                ' Defaults for a row whose TransactID is NULL. They match the no-row defaults
                ' below, and both blocks must be kept in step when a field is added.
                piTransactID = 0
                piVoucherID = 0
                piVoucherPerID = 0
                piCompanyID = 0
                ' The currency uses -1 instead of 0, unlike the other IDs.
                piCurrencyID = -1
                piPersonID = 0
                piEmployeeID = 0
                pyTransactDate = Today
                pyVoucherDate = Today
                psVoucherNo = ""
                psVoucherTo = ""
                psVoucherAttention = ""
                ptVoucherAddress = ""
                psTransactDescription = ""
                pmTransactDebit = 0
                pmTransactCredit = 0
                ptTransactVoucherNote = ""
                pbVoucherPrint = False
                pbDisconCompany = False
                pbDisconPerson = False
                pbIsReceipt = False
            End If
        Else
            ' No current row, for example when the list is empty: the same defaults apply.
            piTransactID = 0
            piVoucherID = 0
            piVoucherPerID = 0
            piCompanyID = 0
            piCurrencyID = -1
            piPersonID = 0
            piEmployeeID = 0
            pyTransactDate = Today
            pyVoucherDate = Today
            psVoucherNo = ""
            psVoucherTo = ""
            psVoucherAttention = ""
            ptVoucherAddress = ""
            psTransactDescription = ""
            pmTransactDebit = 0
            pmTransactCredit = 0
            ptTransactVoucherNote = ""
            pbVoucherPrint = False
            pbDisconCompany = False
            pbDisconPerson = False
            pbIsReceipt = False
        End If


    End Sub
#End Region

#Region " Property Procedure "
    '-----------------------------
    WriteOnly Property FindByTransactID() As Integer
        '-----------------------------
        Set(ByVal Value As Integer)
            ' 0 returns to the constructor's default of either ID being positive. -2 selects rows
            ' where both IDs are 0. -3 keeps every TransactID of 0 or more, so it also takes in
            ' the rows with both IDs zero that the default leaves out. Any other value matches one
            ' TransactID, so 15 gives TransactID = 15.
            Select Case Value
                Case 0 'To get All records
                    fsFindTransactID = " (TransactID > 0 OR VoucherID >0) "
                Case -2 'TransactID is None
                    fsFindTransactID = " TransactID = 0 AND VoucherID =0 "
                Case -3
                    fsFindTransactID = " TransactID >= 0 "
                Case Else
                    fsFindTransactID = " TransactID = " & Value
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByVoucherID() As Integer
        '-----------------------------
        Set(ByVal Value As Integer)
            ' 0 drops the condition. -2 selects rows with no voucher and -3 selects rows with one.
            ' Any other value matches exactly, so 7 gives AND VoucherID = 7.
            Select Case Value
                Case 0 'To get All records
                    fsFindVoucherID = ""
                Case -2 'VoucherID is None
                    fsFindVoucherID = " AND VoucherID =0 "
                Case -3
                    fsFindVoucherID = " AND VoucherID >0 "
                Case Else
                    fsFindVoucherID = " AND VoucherID = " & Value
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByAccountOrgID() As Integer
        '-----------------------------
        Set(ByVal Value As Integer)
            ' Case Is >= 0 is tested first, so 0 filters on AccountOrgID = 0 instead of removing
            ' the filter. Here -2 removes the filter, and other negatives such as -1 fall to an
            ' exact match.
            Select Case Value
                Case Is >= 0
                    fsFindAccountOrgID = " AND AccountOrgID = " & Value
                Case -2 'To get All records
                    fsFindAccountOrgID = ""
                Case -3
                    fsFindAccountOrgID = " AND AccountOrgID >0 "
                Case Else
                    fsFindAccountOrgID = " AND AccountOrgID = " & Value
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByVoucherOrgID() As Integer
        '-----------------------------
        Set(ByVal Value As Integer)
            ' Same value rules as FindByAccountOrgID, but applied to VoucherOrgID.
            Select Case Value
                Case Is >= 0
                    fsFindVoucherOrgID = " AND VoucherOrgID = " & Value
                Case -2 'To get All records
                    fsFindVoucherOrgID = ""
                Case -3
                    fsFindVoucherOrgID = " AND VoucherOrgID >0 "
                Case Else
                    fsFindVoucherOrgID = " AND VoucherOrgID = " & Value
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByTransactType() As eTransactType
        '-----------------------------
        Set(ByVal Value As eTransactType)
            ' PAY and COLLECT compare debit with credit in opposite directions. NOT_DEPOSIT takes
            ' both kinds of rows, and NONE is the subset of CONTRA where both amounts are zero.
            Select Case Value
                Case eTransactType.All
                    fsFindTransactType = ""
                Case eTransactType.PAY
                    fsFindTransactType = " AND TransactDebit > TransactCredit "
                Case eTransactType.COLLECT
                    fsFindTransactType = " AND TransactCredit > TransactDebit "
                Case eTransactType.CONTRA
                    fsFindTransactType = " AND TransactCredit = TransactDebit "
                Case eTransactType.NOT_DEPOSIT
                    fsFindTransactType = " AND TransactCredit <> TransactDebit "
                Case eTransactType.NONE
                    fsFindTransactType = " AND TransactDebit =0 AND TransactCredit =0 "
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByVoucherType() As eVoucherType
        '-----------------------------
        Set(ByVal Value As eVoucherType)
            ' Filters on the IsReceipt bit; All removes the condition.
            Select Case Value
                Case eVoucherType.All
                    fsFindVoucherType = ""
                Case eVoucherType.RECEIPT
                    fsFindVoucherType = " AND IsReceipt =1 "
                Case eVoucherType.PAYMENT_VOUCHER
                    fsFindVoucherType = " AND IsReceipt =0 "
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByContra() As eBoolean
        '-----------------------------
        Set(ByVal Value As eBoolean)
            ' None, or any value other than Yes and No, removes the condition.
            Select Case Value
                Case eBoolean.No
                    fsFindContra = " AND Contra = 0 "
                Case eBoolean.Yes
                    fsFindContra = " AND Contra = 1 "
                Case Else
                    fsFindContra = ""
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByVoucherPrint() As eBoolean
        '-----------------------------
        Set(ByVal Value As eBoolean)
            ' Same mapping as FindByContra, applied to the VoucherPrint bit.
            Select Case Value
                Case eBoolean.No
                    fsFindVoucherPrint = " AND VoucherPrint = 0 "
                Case eBoolean.Yes
                    fsFindVoucherPrint = " AND VoucherPrint = 1 "
                Case Else
                    fsFindVoucherPrint = ""
            End Select
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByTransactDate() As Date
        '-----------------------------
        Set(ByVal Value As Date)
            ' Stored even when it is Nothing; the period filter is cleared only through the Else
            ' branch below.
            _FindByTransactDate = Value
            ' Nothing (the default Date) removes the date filter. Any other value matches that
            ' calendar day only, because only the date part is formatted into the quoted literal.
            If Value <> Nothing Then
                fsFindTransactPeriod = " AND TransactDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindTransactPeriod = ""
            End If
            ' Forgets both ends of any earlier range, so a later FindFromTransactDate or
            ' FindTillTransactDate starts from an open range.
            _FindFromTransactDate = Nothing
            _FindTillTransactDate = Nothing
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindFromTransactDate() As Date
        '-----------------------------
        Set(ByVal Value As Date)
            ' Sets the lower bound and repairs the upper bound before writing BETWEEN. If no upper
            ' bound is set, the fixed far-future date is used. If the upper bound is earlier, it
            ' is moved up to the new lower bound, which gives a one-day range.
            _FindFromTransactDate = Value
            If Value <> Nothing Then
                ' An unset upper bound is Nothing, the smallest Date, so it is always less than a
                ' real lower bound and enters this block.
                If _FindTillTransactDate < _FindFromTransactDate Then
                    If _FindTillTransactDate = Nothing Then
                        _FindTillTransactDate = #12/31/2078#
                    Else
                        _FindTillTransactDate = _FindFromTransactDate
                    End If
                End If

                fsFindTransactPeriod = " AND TransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                ' Passing Nothing drops the whole period filter, even if an upper bound was set
                ' before.
                fsFindTransactPeriod = ""
            End If
            ' Clears the exact date so that only the range is in effect.
            _FindByTransactDate = Nothing
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindTillTransactDate() As Date
        '-----------------------------
        Set(ByVal Value As Date)
            ' Mirrors FindFromTransactDate. Setting From and Till in either order gives the same
            ' BETWEEN range, as long as From is not later than Till.
            _FindTillTransactDate = Value


            If Value <> Nothing Then
                ' The explicit check for Nothing is needed here, because an unset lower bound is
                ' the smallest Date and never compares greater than Till.
                If _FindFromTransactDate > _FindTillTransactDate Or _FindFromTransactDate = Nothing Then
                    If _FindFromTransactDate = Nothing Then
                        ' With no lower bound, the fixed early date opens the range.
                        _FindFromTransactDate = #1/1/1920#
                    Else
                        ' A lower bound later than the new upper bound is pulled down to it,
                        ' giving a one-day range.
                        _FindFromTransactDate = _FindTillTransactDate
                    End If
                End If

                fsFindTransactPeriod = " AND TransactDate BETWEEN '" & _FindFromTransactDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillTransactDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindTransactPeriod = ""
            End If
            _FindByTransactDate = Nothing
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindByVoucherDate() As Date
        '-----------------------------
        Set(ByVal Value As Date)
            ' Same behaviour as FindByTransactDate, but for VoucherDate and its own fragment, so a
            ' transaction-date filter and a voucher-date filter can apply together.
            _FindByVoucherDate = Value
            If Value <> Nothing Then
                fsFindVoucherPeriod = " AND VoucherDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindVoucherPeriod = ""
            End If
            ' Forgets both ends of any earlier voucher-date range.
            _FindFromVoucherDate = Nothing
            _FindTillVoucherDate = Nothing
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindFromVoucherDate() As Date
        '-----------------------------
        Set(ByVal Value As Date)
            ' Same bound repair as FindFromTransactDate, applied to the voucher-date range.
            _FindFromVoucherDate = Value
            If Value <> Nothing Then
                If _FindTillVoucherDate < _FindFromVoucherDate Then
                    If _FindTillVoucherDate = Nothing Then
                        _FindTillVoucherDate = #12/31/2078#
                    Else
                        _FindTillVoucherDate = _FindFromVoucherDate
                    End If
                End If

                fsFindVoucherPeriod = " AND VoucherDate BETWEEN '" & _FindFromVoucherDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillVoucherDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindVoucherPeriod = ""
            End If
            _FindByVoucherDate = Nothing
        End Set
    End Property

    '-----------------------------
    WriteOnly Property FindTillVoucherDate() As Date
        '-----------------------------
        Set(ByVal Value As Date)
            ' Same bound repair as FindTillTransactDate, applied to the voucher-date range.
            _FindTillVoucherDate = Value

            If Value <> Nothing Then
                If _FindFromVoucherDate > _FindTillVoucherDate Or _FindFromVoucherDate = Nothing Then
                    If _FindFromVoucherDate = Nothing Then
                        _FindFromVoucherDate = #1/1/1920#
                    Else
                        _FindFromVoucherDate = _FindTillVoucherDate
                    End If
                End If

                fsFindVoucherPeriod = " AND VoucherDate BETWEEN '" & _FindFromVoucherDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillVoucherDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindVoucherPeriod = ""
            End If
            _FindByVoucherDate = Nothing
        End Set
    End Property

    '-----------------------------
    Property SortBy() As eSortOrder
        '-----------------------------
        Get
            ' Returns only what was last assigned; it is not read back from the ORDER BY text.
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            ' Every eSortOrder member has a case, so each assignment replaces the ORDER BY clause.
            Select Case Value
                Case eSortOrder.VoucherID
                    osSortVoucher = " VoucherID "
                Case eSortOrder.VoucherID_Desc
                    osSortVoucher = " VoucherID DESC "
                Case eSortOrder.TransactID
                    osSortVoucher = " TransactID "
                Case eSortOrder.TransactID_Desc
                    osSortVoucher = " TransactID DESC "

                Case eSortOrder.VoucherNo
                    osSortVoucher = " VoucherNo "
                Case eSortOrder.VoucherNo_Desc
                    osSortVoucher = " VoucherNo DESC "

                Case eSortOrder.VoucherDate
                    osSortVoucher = " VoucherDate "
                Case eSortOrder.VoucherDate_Desc
                    osSortVoucher = " VoucherDate DESC "

            End Select
        End Set
    End Property

    '-----------------------------
    Property ShowColumn() As eGridStyle
        '-----------------------------
        Get
            ' Set rebuilds the grid's single table style. Column widths are computed from the
            ' grid's width at that moment and are not recomputed when it resizes, so ShowColumn
            ' has to be set again after a resize.
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' A table style with the same MappingName cannot be added twice, so the old style is
            ' removed first.
            TableStyles.Clear()
            Dim tsVoucherColumnsStyle As New DataGridTableStyle
            Dim TransactID, VoucherID, VoucherPerID, CompanyID, CurrencyID, PersonID, BankID, SupplierID, CustomerID, EmployeeID, CompanyNameBranch, TransactDate, VoucherDate, TransactNo, VoucherNo, TransactDescription, Symbol, TransactDebit, TransactCredit, VoucherAttention, VoucherTo, VoucherAddress, TransactNote, VoucherNote As DataGridTextBoxColumn
            Dim Contra, IsReceipt, VoucherPrint, DisconCompany, DisconPerson As DataGridBoolColumn

            With tsVoucherColumnsStyle
                ' Must match the table name used by the fill, or the grid ignores this style.
                .MappingName = "dtTransact_Voucher"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header-click sorting is off, so rows keep the order of the ORDER BY clause.
                .AllowSorting = False
            End With

            ' TransactID
            TransactID = New DataGridTextBoxColumn
            With TransactID
                .MappingName = "TransactID"
                .HeaderText = "TrnID"
                ' Width 0 hides a column while it still holds its position, so TransferToVariable
                ' can read hidden IDs by index.
                .Width = 0
            End With

            ' VoucherID
            VoucherID = New DataGridTextBoxColumn
            With VoucherID
                .MappingName = "VoucherID"
                .HeaderText = "VouID"
                .Width = 0
            End With

            ' VoucherPerID
            VoucherPerID = New DataGridTextBoxColumn
            With VoucherPerID
                .MappingName = "VoucherPerID"
                .HeaderText = "VouPerID"
                .Width = 0
            End With

            CompanyID = New DataGridTextBoxColumn
            With CompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            CurrencyID = New DataGridTextBoxColumn
            With CurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With

            PersonID = New DataGridTextBoxColumn
            With PersonID
                .MappingName = "PersonID"
                .HeaderText = "PerID"
                .Width = 0
            End With

            'BankID
            BankID = New DataGridTextBoxColumn
            With BankID
                .MappingName = "BankID"
                .HeaderText = "BnkID"
                .Width = 0
            End With

            'SupplierID
            SupplierID = New DataGridTextBoxColumn
            With SupplierID
                .MappingName = "SupplierID"
                .HeaderText = "SupID"
                .Width = 0
            End With

            'CustomerID
            CustomerID = New DataGridTextBoxColumn
            With CustomerID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With

            'EmployeeID
            EmployeeID = New DataGridTextBoxColumn
            With EmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With

            'Company
            CompanyNameBranch = New DataGridTextBoxColumn
            With CompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With

            'TransactDate
            TransactDate = New DataGridTextBoxColumn
            With TransactDate
                .MappingName = "TransactDate"
                .HeaderText = "Trn Date"
                ' Date and currency formats come from the main form's shared settings.
                .Format = BusinessSuite2.mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
                ' NullText is what the grid shows for a NULL cell.
                .NullText = "-"
            End With

            'VoucherDate
            VoucherDate = New DataGridTextBoxColumn
            With VoucherDate
                .MappingName = "VoucherDate"
                .HeaderText = "Vou Date"
                .Format = BusinessSuite2.mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
                .NullText = "-"
            End With

            'TransactNo 
            TransactNo = New DataGridTextBoxColumn
            With TransactNo
                .MappingName = "TransactNo"
                .HeaderText = "Trn No"
                .Width = 0
            End With

            'VoucherNo 
            VoucherNo = New DataGridTextBoxColumn
            With VoucherNo
                .MappingName = "VoucherNo"
                .HeaderText = "No"
                .Width = 0
                .NullText = "-"
            End With

            'TransactDescription
            TransactDescription = New DataGridTextBoxColumn
            With TransactDescription
                .MappingName = "TransactDescription"
                .HeaderText = "Description"
                .Width = 0
            End With

            'Symbol
            Symbol = New DataGridTextBoxColumn
            With Symbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            'TransactDebit
            TransactDebit = New DataGridTextBoxColumn
            With TransactDebit
                .MappingName = "TransactDebit"
                .HeaderText = "Debit"
                .Format = BusinessSuite2.mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            'TransactCredit
            TransactCredit = New DataGridTextBoxColumn
            With TransactCredit
                .MappingName = "TransactCredit"
                .HeaderText = "Credit"
                .Format = BusinessSuite2.mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With


            VoucherAttention = New DataGridTextBoxColumn
            With VoucherAttention
                .MappingName = "VoucherAttention"
                .HeaderText = "Attention"
                .Width = 0
                .NullText = "-"
            End With

            'VoucherTo
            VoucherTo = New DataGridTextBoxColumn
            With VoucherTo
                .MappingName = "VoucherTo"
                .HeaderText = "To"
                .Width = 0
                .NullText = "-"
            End With

            'VoucherAddress
            VoucherAddress = New DataGridTextBoxColumn
            With VoucherAddress
                .MappingName = "VoucherAddress"
                .HeaderText = "Address"
                .Width = 0
                .NullText = "-"
            End With

            'TransactNote
            TransactNote = New DataGridTextBoxColumn
            With TransactNote
                .MappingName = "TransactNote"
                .HeaderText = "Note"
                .Width = 0
                .NullText = "-"
            End With

            'VoucherNote
            VoucherNote = New DataGridTextBoxColumn
            With VoucherNote
                .MappingName = "VoucherNote"
                .HeaderText = "Note"
                .Width = 0
                .NullText = "-"
            End With


            Contra = New DataGridBoolColumn
            With Contra
                .MappingName = "Contra"
                .HeaderText = "Contra"
                .Width = 0
            End With

            'IsReceipt
            IsReceipt = New DataGridBoolColumn
            With IsReceipt
                .MappingName = "IsReceipt"
                .HeaderText = "IsReceipt"
                .Width = 0
            End With

            'VoucherPrint
            VoucherPrint = New DataGridBoolColumn
            With VoucherPrint
                .MappingName = "VoucherPrint"
                .HeaderText = "Print"
                .Width = 0
            End With

            'DisconCompany
            DisconCompany = New DataGridBoolColumn
            With DisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "DisconCom"
                .Width = 0
            End With

            'DisconPerson
            DisconPerson = New DataGridBoolColumn
            With DisconPerson
                .MappingName = "DisconPerson"
                .HeaderText = "DisconPer"
                .Width = 0
            End With

            With tsVoucherColumnsStyle.GridColumnStyles
                Select Case _ShowColumn
                    ' Widths are fixed at 70, 70 and 40 for date, number and symbol, which
                    ' together make the 180 subtracted. The rest is shared out as 20, 20, 30, 15
                    ' and 15 percent, which adds up to 100. For example, a width of 800 leaves
                    ' 563, so VoucherTo gets about 113 and Debit about 84.
                    Case eGridStyle.Voucher_Auto
                        VoucherDate.Width = 70
                        VoucherNo.Width = 70
                        ' The Double result is rounded when it is assigned to the Integer Width.
                        VoucherTo.Width = (Me.Width - iRowHeaderWidth - 180) * 0.2
                        VoucherAttention.Width = (Me.Width - iRowHeaderWidth - 180) * 0.2
                        TransactDescription.Width = (Me.Width - iRowHeaderWidth - 180) * 0.3
                        With Symbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With TransactDebit
                            .Width = (Me.Width - iRowHeaderWidth - 180) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With TransactCredit
                            .Width = (Me.Width - iRowHeaderWidth - 180) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        ' The Add order defines the cell indexes: 0 to 6 are the IDs (TransactID
                        ' up to EmployeeID), 7 and 8 the dates, 9 VoucherNo, 10 To, 11 Attention,
                        ' 12 Address, 13 Description, 14 Symbol, 15 and 16 Debit and Credit, and
                        ' 17 and 18 the notes.
                        .Add(TransactID)
                        .Add(VoucherID)
                        .Add(VoucherPerID)
                        .Add(CompanyID)
                        .Add(CurrencyID)
                        .Add(PersonID)
                        .Add(EmployeeID)

                        .Add(TransactDate)
                        .Add(VoucherDate)
                        .Add(VoucherNo)
                        .Add(VoucherTo)
                        .Add(VoucherAttention)
                        .Add(VoucherAddress)
                        .Add(TransactDescription)
                        .Add(Symbol)
                        .Add(TransactDebit)
                        .Add(TransactCredit)
                        .Add(TransactNote)
                        .Add(VoucherNote)

                        ' The flag columns come last: 19 VoucherPrint, 20 DisconCompany, 21
                        ' DisconPerson and 22 IsReceipt, which are the indexes TransferToVariable
                        ' expects.
                        .Add(VoucherPrint)
                        .Add(DisconCompany)
                        .Add(DisconPerson)
                        .Add(IsReceipt)
                End Select
            End With

            ' Only the columns added above belong to the style, so the grid does not show any
            ' other column of the view.
            TableStyles.Add(tsVoucherColumnsStyle)
        End Set
    End Property
#End Region

End Class
