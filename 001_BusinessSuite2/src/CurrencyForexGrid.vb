''' <summary>
''' Loads rows from the vCurrency_Forex view into the grid and hands the current row back to callers
''' as public fields. Callers set the Find and SortBy properties, each of which stores a text
''' fragment of the WHERE or ORDER BY clause, and then call LoadCurrencyForex, which joins the
''' fragments into one SELECT, fills the dataset and binds a read-only DataView. ShowColumn builds
''' the table style for table "dtCurrency_Forex" and decides which columns are visible and how wide
''' they are. TransferToVariable copies the current row into the public fields by column position.
''' The fragments persist between loads, so a filter stays in force until its property is set again.
''' </summary>
Public Class CurrencyForexGrid

    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Reads False only while LoadCurrencyForex is filling and binding, and True at all other
    ''' times.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    ''' <summary>
    ''' The public fields below are filled by sbrTransferToVariable, either from the current row or
    ''' with defaults when there is no usable row.
    ''' </summary>
    Public piCurrencyID As Integer
    Public piCountryID As Integer
    Public piRateID As Integer
    Public psSymbol As String
    Public psCurrencyName As String
    Public psSmallerUnit As String
    Public pyRateWEFrom As Date
    Public pyRateWETill As Date
    Public pmExchangeRate As Decimal
    Public pbOldRate As Boolean

    ''' <summary>
    ''' Read only by the FindByCurrencyID setter at the moment it runs, so it must be set before
    ''' FindByCurrencyID to have any effect.
    ''' </summary>
    Private _FindOrLastRate As Boolean = False

    ''' <summary>
    ''' fsFindCurrencyID always opens the WHERE clause and has no leading AND. The other fragments
    ''' start with AND or are empty, and they stay Nothing until set, which the &amp; operator
    ''' treats as empty text.
    ''' </summary>
    Private fsFindCurrencyID As String
    Private fsFindOldRate As String
    Private fsFindRateAsAt As String
    ''' <summary>
    ''' The three date setters all write fsFindEffectivePeriod. FindByRateWEFrom clears both range
    ''' bounds, and either range setter clears the exact date, so the two filter modes replace each
    ''' other.
    ''' </summary>
    Private _FindByRateWEFrom As Date
    Private _FindFromRateWEFrom As Date
    Private _FindTillRateWEFrom As Date
    Private fsFindEffectivePeriod As String
    Private osSortCurrencyForex As String
    Private _SortBy As eSortOrder
    Private GridStyle As String
    Private csColumn As String
    Private _ShowColumn As eGridStyle


    ''' <summary>
    ''' Subtracted from Me.Width in ShowColumn before the remaining width is split among the visible
    ''' columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    Public Enum eDesign
        No
        Yes
    End Enum

    ''' <summary>
    ''' The flag is lowered only while the fill runs. If the fill fails, the flag is still raised
    ''' again because the error is caught inside.
    ''' </summary>
    Public Overloads Sub LoadCurrencyForex()
        _NotLoadDataSet = False
        Call sbrFillCurrencyForexGrid()
        _NotLoadDataSet = True

    End Sub

    ''' <summary>
    ''' Without any setter calls, a load returns rows with CurrencyID above zero, ordered by
    ''' CurrencyID.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        fsFindCurrencyID = " CurrencyID > 0 "
        osSortCurrencyForex = " CurrencyID "

    End Sub

    ''' <summary>
    ''' Rebuilt from the mdiBusinessSuite2 settings on every load.
    ''' </summary>
    Dim sEagleControlString As String

    Dim iRowCount As Integer
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount

        End Get
    End Property

    Dim iRowIndex As Integer
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex

        End Get
    End Property

    Dim dvCurrencyForex As New DataView
    Dim dsCurrencyForex As New DataSet
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsCurrencyForex

        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet

        End Get
    End Property

    Dim bDesign As Boolean

    ''' <summary>
    ''' eDesign.No gives False and any other value gives True.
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

    Private Sub sbrFillCurrencyForexGrid()

        Dim oSQLCommand As SqlClient.SqlCommand
        Dim oDBConnection As SqlClient.SqlConnection
        Dim oDBAdapter As SqlClient.SqlDataAdapter
        Dim sSQLString As String

        ' An empty USER_ID selects Windows integrated security. Otherwise LOCAL_ADMIN selects the
        ' sa login with SA_PASSWORD, and any remaining case uses the stored user name and
        ' password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & _
                                           ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then

            'If Connect using SQL authentication (NO Windows NT authentication)
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; " & _
                                   "Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "

        Else

            'If Connect using SQL authentication (NO Windows NT authentication)
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; " & _
                                   "Password=" & mdiBusinessSuite2.PASSWORD & "; "

        End If

        ' The connection is not opened here; SqlDataAdapter.Fill opens a closed connection and
        ' closes it again when it finishes.
        oDBConnection = New SqlClient.SqlConnection(sEagleControlString)

        oSQLCommand = New SqlClient.SqlCommand

        ' With the defaults and FindByOldRate = No, the text is "SELECT * FROM vCurrency_Forex
        ' WHERE  CurrencyID > 0  AND OldRate = 0  ORDER BY  CurrencyID ".
        sSQLString = "SELECT * FROM vCurrency_Forex WHERE " & fsFindCurrencyID & _
                     fsFindOldRate & fsFindRateAsAt & fsFindEffectivePeriod & _
                     " ORDER BY " & osSortCurrencyForex & ""
        oDBAdapter = New SqlClient.SqlDataAdapter(sSQLString, oDBConnection)

        ' The grid is unbound before the dataset is cleared, and the old rows and count are
        ' dropped before the query runs.
        DataSource = Nothing
        dsCurrencyForex.Clear()
        iRowCount = 0

        ' On failure the message is shown and nothing is rethrown. The dataset is already cleared,
        ' and iRowCount is 0.
        Try
            ' The table name must match the MappingName set in ShowColumn, or the table style will
            ' not apply.
            oDBAdapter.Fill(dsCurrencyForex, "dtCurrency_Forex")
            iRowCount = dsCurrencyForex.Tables("dtCurrency_Forex").Rows.Count
            ' A new view is created on each successful fill and becomes the grid's data source.
            dvCurrencyForex = New DataView(dsCurrencyForex.Tables("dtCurrency_Forex"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvCurrencyForex.AllowNew = False

            DataSource = dvCurrencyForex

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Must be called after the user moves to a row so that the public fields reflect that row.
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()

    End Sub

    Private Sub sbrTransferToVariable()

        ' CurrentRowIndex is negative when the grid has no current row, which leads to the default
        ' values below.
        iRowIndex = CurrentRowIndex

        If iRowIndex >= 0 Then

            ' A null CurrencyID is treated like having no row. Column positions 0 to 9 follow the
            ' order in which ShowColumn adds column styles, so reordering those Add calls changes
            ' which field receives which value.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then


                piCurrencyID = Me.Item(iRowIndex, 0)
                piRateID = Me.Item(iRowIndex, 1)
                piCountryID = Me.Item(iRowIndex, 2)
                psSymbol = Me.Item(iRowIndex, 3)
                psCurrencyName = Me.Item(iRowIndex, 4)
                psSmallerUnit = Me.Item(iRowIndex, 5)
                pmExchangeRate = Me.Item(iRowIndex, 6)
                pyRateWEFrom = Me.Item(iRowIndex, 7)
                pyRateWETill = Me.Item(iRowIndex, 8)
                pbOldRate = Me.Item(iRowIndex, 9)

            Else

                ' These defaults are -1 for the IDs, today for the start date and a fixed
                ' far-future end date. They match the no-row case below.
                piCurrencyID = -1
                piRateID = -1
                piCountryID = 0
                psSymbol = ""
                psCurrencyName = ""
                psSmallerUnit = ""
                pmExchangeRate = 0
                pyRateWEFrom = Today
                pyRateWETill = #12/31/2078#
                pbOldRate = False

            End If


        Else

            piCurrencyID = -1
            piRateID = -1
            piCountryID = 0
            psSymbol = ""
            psCurrencyName = ""
            psSmallerUnit = ""
            pmExchangeRate = 0
            pyRateWEFrom = Today
            pyRateWETill = #12/31/2078#
            pbOldRate = False

        End If

    End Sub

    Public WriteOnly Property FindOrLastRate() As Boolean
        Set(ByVal Value As Boolean)
            _FindOrLastRate = Value

        End Set
    End Property

    ''' <summary>
    ''' For example, 0 selects all positive IDs, -2 selects only ID 0, and -3 selects zero and
    ''' positive IDs. With FindOrLastRate True, 5 gives "(OldRate =0 AND CurrencyID = 5) OR
    ''' CurrencyID = 5".
    ''' </summary>
    Public WriteOnly Property FindByCurrencyID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value
                Case 0
                    fsFindCurrencyID = " CurrencyID > 0 "
                Case -2
                    fsFindCurrencyID = " CurrencyID = 0 "
                Case -3
                    fsFindCurrencyID = " CurrencyID >= 0 "
                Case Else

                    If _FindOrLastRate = True Then
                        fsFindCurrencyID = "(OldRate =0 AND CurrencyID = " & Value & ") OR CurrencyID = " & Value

                    Else
                        fsFindCurrencyID = " CurrencyID = " & Value

                    End If

            End Select

        End Set
    End Property

    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    Public WriteOnly Property FindByOldRate() As eBoolean
        Set(ByVal Value As eBoolean)

            ' None, or any unlisted value, removes the OldRate condition entirely.
            Select Case Value
                Case eBoolean.No
                    fsFindOldRate = " AND OldRate = 0 "
                Case eBoolean.Yes
                    fsFindOldRate = " AND OldRate = 1 "
                Case Else
                    fsFindOldRate = ""
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByRateAsAt() As Date
        Set(ByVal Value As Date)

            ' A Date left at its default value (Nothing) clears the filter. Any other date keeps
            ' rows whose RateWEFrom..RateWETill period covers that day.
            If Not (Value = Nothing) Then

                fsFindRateAsAt = " AND (RateWEFrom <= '" & Value.Date.ToString("yyy-MM-dd") & _
                                 "' AND RateWETill >= '" & Value.Date.ToString("yyy-MM-dd") & "') "
            Else

                fsFindRateAsAt = ""

            End If

        End Set
    End Property

    Public WriteOnly Property FindByRateWEFrom() As Date
        Set(ByVal Value As Date)

            ' Filters on an exact start date and clears both range bounds, so a later
            ' FindFromRateWEFrom or FindTillRateWEFrom does not combine with stale bounds.
            _FindByRateWEFrom = Value

            If Not (Value = Nothing) Then

                fsFindEffectivePeriod = " AND RateWEFrom = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else

                fsFindEffectivePeriod = ""

            End If

            _FindFromRateWEFrom = Nothing
            _FindTillRateWEFrom = Nothing

        End Set
    End Property

    Public WriteOnly Property FindFromRateWEFrom() As Date
        Set(ByVal Value As Date)

            _FindFromRateWEFrom = Value

            If Not (Value = Nothing) Then

                ' An unset Till holds Date.MinValue and is therefore always earlier than From.
                ' That case receives the fixed far-future end date, while a Till that is set but
                ' earlier than From is moved up to equal From. For example, setting From alone
                ' gives BETWEEN From and the far-future date.
                If _FindTillRateWEFrom < _FindFromRateWEFrom Then

                    If _FindTillRateWEFrom = Nothing Then

                        _FindTillRateWEFrom = #12/31/2078#
                    Else
                        _FindTillRateWEFrom = _FindFromRateWEFrom

                    End If

                End If

                ' Both bounds are inclusive in BETWEEN, so equal bounds select a single day.
                fsFindEffectivePeriod = " AND RateWEFrom BETWEEN " & _
                                        "'" & _FindFromRateWEFrom.Date.ToString("yyy-MM-dd") & "' AND " & _
                                        "'" & _FindTillRateWEFrom.Date.ToString("yyy-MM-dd") & "'"
            Else

                fsFindEffectivePeriod = ""

            End If

            _FindByRateWEFrom = Nothing

        End Set
    End Property

    Public WriteOnly Property FindTillRateWEFrom() As Date
        Set(ByVal Value As Date)

            _FindTillRateWEFrom = Value

            If Not (Value = Nothing) Then

                ' Mirrors FindFromRateWEFrom. An unset From becomes the fixed early start date,
                ' and a From later than Till is moved down to equal Till, which leaves a one-day
                ' range.
                If _FindFromRateWEFrom > _FindTillRateWEFrom Or _FindFromRateWEFrom = Nothing Then

                    If _FindFromRateWEFrom = Nothing Then

                        _FindFromRateWEFrom = #1/1/1920#
                    Else
                        _FindFromRateWEFrom = _FindTillRateWEFrom

                    End If

                End If

                fsFindEffectivePeriod = " AND RateWEFrom BETWEEN " & _
                                        "'" & _FindFromRateWEFrom.Date.ToString("yyy-MM-dd") & "' AND " & _
                                        "'" & _FindTillRateWEFrom.Date.ToString("yyy-MM-dd") & "'"
            Else

                fsFindEffectivePeriod = ""

            End If

            ' Clearing the exact date keeps FindByRateWEFrom from competing with the range.
            _FindByRateWEFrom = Nothing

        End Set
    End Property

    Public Enum eSortOrder
        CurrencyID
        CurrencyID_Desc
        RateWEFrom
        RateWEFrom_Desc
    End Enum

    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy

        End Get
        Set(ByVal Value As eSortOrder)

            ' Only the stored ORDER BY text changes here; the new order takes effect on the next
            ' LoadCurrencyForex.
            _SortBy = Value

            Select Case Value
                Case eSortOrder.CurrencyID
                    osSortCurrencyForex = " CurrencyID "
                Case eSortOrder.CurrencyID_Desc
                    osSortCurrencyForex = " CurrencyID DESC "
                Case eSortOrder.RateWEFrom
                    osSortCurrencyForex = " RateWEFrom "
                Case eSortOrder.RateWEFrom_Desc
                    osSortCurrencyForex = " RateWEFrom DESC "
            End Select

        End Set
    End Property

    Public Enum eGridStyle

        CurrencyForex_Auto
        ForexHistory_Auto

    End Enum

    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn

        End Get
        Set(ByVal Value As eGridStyle)
            Dim tsCurrencyForex As DataGridTableStyle
            Dim tbcCurrencyID, tbcRateWETill, tbcCountryID, tbcCountryName, tbcCurrencyName, tbcExchangeRate, tbcSymbol, tbcSmallerUnit As DataGridTextBoxColumn
            Dim tbcRateID, tbcRateWEFrom As DataGridTextBoxColumn
            Dim bcOldRate As DataGridBoolColumn
            _ShowColumn = Value

            ' Existing styles are removed so that only one style maps to "dtCurrency_Forex".
            Me.TableStyles.Clear()

            tsCurrencyForex = New DataGridTableStyle
            With tsCurrencyForex
                .MappingName = "dtCurrency_Forex"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Sorting is turned off in the history layout.
                If _ShowColumn = eGridStyle.ForexHistory_Auto Then
                    .AllowSorting = False
                End If
            End With

            tbcCurrencyID = New DataGridTextBoxColumn
            With tbcCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                ' Every column starts at width 0, which hides it, and the Select below widens only
                ' the columns the chosen layout shows.
                .Width = 0
            End With

            tbcCountryID = New DataGridTextBoxColumn
            With tbcCountryID
                .MappingName = "CountryID"
                .HeaderText = "CouID"
                .Width = 0
            End With

            tbcRateID = New DataGridTextBoxColumn
            With tbcRateID
                .MappingName = "RateID"
                .HeaderText = "RatID"
                .Width = 0
            End With

            tbcCountryName = New DataGridTextBoxColumn
            With tbcCountryName
                .MappingName = "CountryName"
                .HeaderText = "Country"
                .Width = 0
            End With

            tbcSymbol = New DataGridTextBoxColumn
            With tbcSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            tbcCurrencyName = New DataGridTextBoxColumn
            With tbcCurrencyName
                .MappingName = "CurrencyName"
                .HeaderText = "Currency"
                .Width = 0
            End With

            tbcSmallerUnit = New DataGridTextBoxColumn
            With tbcSmallerUnit
                .MappingName = "SmallerUnit"
                .HeaderText = "Smaller Unit"
                .Width = 0
            End With

            tbcExchangeRate = New DataGridTextBoxColumn
            With tbcExchangeRate
                .MappingName = "ExchangeRate"
                .HeaderText = "Exchange Rate"
                ' Uses the application-wide exchange rate format held on mdiBusinessSuite2.
                .Format = mdiBusinessSuite2.FORMAT_EXCHANGE_RATE
                .Width = 0
            End With

            tbcRateWEFrom = New DataGridTextBoxColumn
            With tbcRateWEFrom
                .MappingName = "RateWEFrom"
                .HeaderText = "Eff. From"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            tbcRateWETill = New DataGridTextBoxColumn
            With tbcRateWETill
                .MappingName = "RateWETill"
                .HeaderText = "Eff. Till"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With

            bcOldRate = New DataGridBoolColumn
            With bcOldRate
                .MappingName = "OldRate"
                .HeaderText = "Old"
                .Width = 0
            End With

            With tsCurrencyForex.GridColumnStyles

                Select Case _ShowColumn

                    Case eGridStyle.CurrencyForex_Auto

                        With tbcSymbol
                            .Width = 60
                            .Alignment = HorizontalAlignment.Center
                        End With

                        ' Widths come from Me.Width at the time the property is set, so resizing
                        ' the control later does not resize the columns. For example, at width 600
                        ' the space is 600 - 57 - 235 = 308, giving 185 for name and 123 for unit.
                        tbcCurrencyName.Width = CInt((Me.Width - iRowHeaderWidth - 235) * 0.6)
                        tbcSmallerUnit.Width = CInt((Me.Width - iRowHeaderWidth - 235) * 0.4)

                        With tbcExchangeRate
                            .Width = 100
                            .Alignment = HorizontalAlignment.Right
                        End With

                        tbcRateWEFrom.Width = 75

                    Case eGridStyle.ForexHistory_Auto

                        With tbcExchangeRate
                            ' The full width minus the row header is split 40/30/30. At width 600
                            ' that is 543, giving 217, 163 and 163.
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.4)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tbcRateWEFrom
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.3)
                            .Alignment = HorizontalAlignment.Center
                        End With

                        With tbcRateWETill
                            .Width = CInt((Me.Width - iRowHeaderWidth - 0) * 0.3)
                            .Alignment = HorizontalAlignment.Center
                        End With

                End Select

                ' This order fixes the positions that sbrTransferToVariable reads with Me.Item, so
                ' columns hidden at width 0 must still be added.
                .Add(tbcCurrencyID)
                .Add(tbcRateID)
                .Add(tbcCountryID)
                .Add(tbcSymbol)
                .Add(tbcCurrencyName)
                .Add(tbcSmallerUnit)
                .Add(tbcExchangeRate)
                .Add(tbcRateWEFrom)
                .Add(tbcRateWETill)
                .Add(bcOldRate)

            End With

            ' Adding the style with its MappingName makes it apply to the table as soon as the
            ' view is bound.
            Me.TableStyles.Add(tsCurrencyForex)

        End Set
    End Property


End Class
