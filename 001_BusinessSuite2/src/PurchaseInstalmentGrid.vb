' Shows rows of vPurchaseOrder_Instalment whose TransactCredit is zero in a DataGrid, and hands
' the selected row to callers through public fields. Callers set the FindBy and SortBy properties,
' which only store SQL fragments, then call LoadPurchaseInstalment, which builds the connection
' and query, refills the shared DataSet and binds a new DataView. ShowColumn builds the table
' style that decides column order and visibility, and TransferToVariable reads the current row by
' that same column order. Changed filters or sort take effect only at the next load.
Imports System.Data.SqlClient


Public Class PurchaseInstalmentGrid
    Inherits System.Windows.Forms.DataGrid
    Dim MDI As New mdiBusinessSuite2

    Private iRowCount As Integer
    ''' <summary>
    ''' Set only by TransferToVariable, so it holds the row index from the last transfer, not the
    ''' live selection.
    ''' </summary>
    Private iRowIndex As Integer
    ''' <summary>
    ''' False only while LoadPurchaseInstalment is filling and rebinding, so handlers fired by the
    ''' rebinding can tell a load is under way.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String

    ''' <summary>
    ''' Rebuilt on every fill over the refreshed table, then bound as the grid's data source.
    ''' </summary>
    Private dvPurchaseInstalment As New DataView
    Private dsPurchaseInstalment As New DataSet
    ''' <summary>
    ''' Width reserved for the row header when ShowColumn shares out the remaining width.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    Public piPurchaseInstID As Integer
    Public piBillInstID As Integer
    Public piAccountID As Integer
    Public piCurrencyID As Integer

    Public pyTransactDate As Date

    Public psPurchaseNo As String
    Public psBillNo As String
    Public psAccountCodeNo As String
    Public psSymbol As String

    Public pmTransactDebit As Decimal
    Public pmTransactCredit As Decimal
    Public pmBillInstDiscountSum As Decimal

    Public Enum eDesign As Integer
        No = 0
        Yes = 1
    End Enum

    Public Enum eGridStyle As Integer
        PurchaseOrderInstalment_Auto = 0
    End Enum

    Public Enum eSortOrder As Integer
        PurchaseInstID = 0
        PurchaseInstID_Desc = 1
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The PurchaseInstID fragment opens the WHERE clause with no leading AND, so it must never
        ' be empty; this default keeps the query valid before any filter is set.
        fsFindPurchaseInstID = " PurchaseInstID > 0 "

        ' Matches the default SortBy value, eSortOrder.PurchaseInstID (0), so a fresh grid loads
        ' in ascending order.
        osSortPurchaseInstalment = " PurchaseInstID "

    End Sub

    ''' <summary>
    ''' Reloads from the database with the filters and sort set so far; NotLoadDataSet reads False
    ''' only for the length of the fill.
    ''' </summary>
    Public Sub LoadPurchaseInstalment()
        _NotLoadDataSet = False

        sbrFillPurchaseInstalmentGrid()
        _NotLoadDataSet = True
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

    Public ReadOnly Property DataSet() As DataSet

        Get
            Return dsPurchaseInstalment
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
    ''' Picks one of three logins: Windows integrated security when USER_ID is empty, the sa login
    ''' when LOCAL_ADMIN is set, otherwise USER_ID with PASSWORD.
    ''' </summary>
    Private Sub sbrFillPurchaseInstalmentGrid()

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & _
                         ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & _
                                                      "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        Dim oEagleConnection As New SqlClient.SqlConnection(sEagleControlString)

        Dim sSQLstring As String

        ' Example: FindByPurchaseInstID = 0, FindByBillInstID = -3, FindByORGANIZATION_ID = 5 and
        ' SortBy = PurchaseInstID_Desc give WHERE PurchaseInstID > 0 AND BillInstID >0 AND
        ' OrganizationID = 5 AND TransactCredit =0 ORDER BY PurchaseInstID DESC. A BillInstID or
        ' OrganizationID filter never set is Nothing, which & joins as an empty string, so it adds
        ' no condition.
        sSQLstring = "SELECT * FROM vPurchaseOrder_Instalment WHERE " & _
        fsFindPurchaseInstID & fsFindBillInstID & fsFindORGANIZATION_ID & " AND TransactCredit =0 ORDER BY " & osSortPurchaseInstalment

        Dim adptr As New SqlDataAdapter(sSQLstring, oEagleConnection)
        ' The grid is unbound before the rows are cleared, so it does not redraw against a table
        ' being emptied.
        Me.DataSource = Nothing
        dsPurchaseInstalment.Clear()

        Try

            ' The table name must equal the table style's MappingName in ShowColumn, or the grid
            ' falls back to a default style and the column indexes read by TransferToVariable
            ' change.
            adptr.Fill(dsPurchaseInstalment, "dtPurchaseOrder_Instalment")
            iRowCount = dsPurchaseInstalment.Tables("dtPurchaseOrder_Instalment").Rows.Count

            dvPurchaseInstalment = New DataView(dsPurchaseInstalment.Tables("dtPurchaseOrder_Instalment"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvPurchaseInstalment.AllowNew = False

            Me.DataSource = dvPurchaseInstalment

        Catch ex As Exception
            ' On a failed fill the grid stays unbound and RowCount reports zero.
            iRowCount = 0
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when there is no current row, which takes the reset branch below.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            ' Only the PurchaseInstID cell decides whether the row holds data; a null there is
            ' treated like having no row.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Dim eColumn As eGridStyle = Me._ShowColumn

                ' Item indexes follow the order of the column styles added in ShowColumn, hidden
                ' zero-width columns included, so AccountNo, which is built but not added, is
                ' skipped and index 11 is AccountCodeNo. Reordering those Adds changes which value
                ' lands in which field.
                piPurchaseInstID = Me.Item(iRowIndex, 0)
                piBillInstID = Me.Item(iRowIndex, 1)
                piAccountID = Me.Item(iRowIndex, 2)
                piCurrencyID = Me.Item(iRowIndex, 3)
                psPurchaseNo = Me.Item(iRowIndex, 4)
                pyTransactDate = Me.Item(iRowIndex, 5)
                psSymbol = Me.Item(iRowIndex, 6)
                pmTransactDebit = Me.Item(iRowIndex, 7)
                psBillNo = Me.Item(iRowIndex, 8)
                pmTransactCredit = Me.Item(iRowIndex, 9)
                pmBillInstDiscountSum = Me.Item(iRowIndex, 10)
                psAccountCodeNo = Me.Item(iRowIndex, 11)

            Else
                ' The reset values match the branch for no current row: IDs 0, CurrencyID -1,
                ' empty text, zero amounts and today's date.
                piPurchaseInstID = 0
                piBillInstID = 0
                piAccountID = 0
                piCurrencyID = -1
                psPurchaseNo = ""
                pyTransactDate = Today
                psSymbol = ""
                pmTransactDebit = 0.0
                psBillNo = ""
                pmTransactCredit = 0.0
                pmBillInstDiscountSum = 0.0
                psAccountCodeNo = ""
            End If


        Else
            piPurchaseInstID = 0
            piBillInstID = 0
            piAccountID = 0
            piCurrencyID = -1
            psPurchaseNo = ""
            pyTransactDate = Today
            psSymbol = ""
            pmTransactDebit = 0.0
            psBillNo = ""
            pmTransactCredit = 0.0
            pmBillInstDiscountSum = 0.0
            psAccountCodeNo = ""
        End If
    End Sub

#Region "Method & Property for Sort and Find"

    Dim fsFindPurchaseInstID As String
    ''' <summary>
    ''' Special codes: 0 means any positive ID, -2 means ID 0, -3 means zero or positive; any other
    ''' value filters on that exact ID.
    ''' </summary>
    Public WriteOnly Property FindByPurchaseInstID() As Integer

        Set(ByVal Value As Integer)

            Select Case Value
                Case 0
                    fsFindPurchaseInstID = " PurchaseInstID > 0 "
                Case -2
                    fsFindPurchaseInstID = " PurchaseInstID = 0 "
                Case -3
                    fsFindPurchaseInstID = " PurchaseInstID >= 0 "
                Case Else
                    fsFindPurchaseInstID = " PurchaseInstID = " & Value
            End Select
        End Set
    End Property


    Dim fsFindORGANIZATION_ID As String
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer

        Set(ByVal Value As Integer)
            ' Every value from 0 up filters on that exact organization, so the -2 (no organization
            ' filter) and -3 (any positive organization) codes are checked only for negatives;
            ' other negatives, such as -1, still produce an equality test.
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
    Dim fsFindBillInstID As String
    Public WriteOnly Property FindByBillInstID() As Integer

        Set(ByVal Value As Integer)
            ' Here 0 drops the bill filter, -2 keeps rows with BillInstID 0, -3 keeps rows with a
            ' positive BillInstID, and any other value matches that exact bill.
            Select Case Value
                Case 0
                    fsFindBillInstID = ""
                Case -2
                    fsFindBillInstID = " AND BillInstID =0 "
                Case -3
                    fsFindBillInstID = " AND BillInstID >0 "
                Case Else
                    fsFindBillInstID = " AND BillInstID = " & Value
            End Select
        End Set
    End Property

    Dim osSortPurchaseInstalment As String
    Dim _SortBy As eSortOrder
    Dim GridStyle As String

    Public Property SortBy() As eSortOrder

        Get
            Return _SortBy
        End Get

        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            ' Only the ORDER BY text changes here; the loaded rows are not re-sorted until the
            ' next LoadPurchaseInstalment.
            Select Case Value
                Case eSortOrder.PurchaseInstID
                    osSortPurchaseInstalment = " PurchaseInstID "
                Case eSortOrder.PurchaseInstID_Desc
                    osSortPurchaseInstalment = " PurchaseInstID DESC "
            End Select

        End Set
    End Property

    Dim csColumn As String
    Dim fsShowGrid As String
    Private _ShowColumn As eGridStyle

    Public Property ShowColumn() As eGridStyle

        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            Dim cstNormalTableStyle As DataGridTableStyle

            Dim colPurchaseInstID As DataGridTextBoxColumn
            Dim colBillInstID As DataGridTextBoxColumn
            Dim colAccountID As DataGridTextBoxColumn
            Dim colCurrencyID As DataGridTextBoxColumn

            Dim colPurchaseNo As DataGridTextBoxColumn
            Dim colBillNo As DataGridTextBoxColumn
            Dim colAccountNo As DataGridTextBoxColumn
            Dim colAccountCodeNo As DataGridTextBoxColumn
            Dim colSymbol As DataGridTextBoxColumn

            Dim colTransactDate As DataGridTextBoxColumn

            Dim colTransactDebit As DataGridTextBoxColumn
            Dim colTransactCredit As DataGridTextBoxColumn
            Dim colBillInstDiscountSum As DataGridTextBoxColumn

            ' Clearing first keeps one table style per mapping name, since setting ShowColumn
            ' again builds a fresh one.
            Me.TableStyles.Clear()

            cstNormalTableStyle = New DataGridTableStyle
            With cstNormalTableStyle
                .MappingName = "dtPurchaseOrder_Instalment"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header clicks cannot re-sort, so row order always comes from the query's ORDER
                ' BY.
                .AllowSorting = False
            End With

            colPurchaseInstID = New DataGridTextBoxColumn
            With colPurchaseInstID
                .MappingName = "PurchaseInstID"
                .HeaderText = "PurIID"
                ' Every column starts at width 0, hidden but still present, so item indexes stay
                ' the same in every style; the chosen style widens only the columns it shows.
                .Width = 0
            End With
            colBillInstID = New DataGridTextBoxColumn
            With colBillInstID
                .MappingName = "BillInstID"
                .HeaderText = "BilIID"
                .Width = 0
            End With
            colAccountID = New DataGridTextBoxColumn
            With colAccountID
                .MappingName = "AccountID"
                .HeaderText = "AccID"
                .Width = 0
            End With
            colCurrencyID = New DataGridTextBoxColumn
            With colCurrencyID
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With
            colPurchaseNo = New DataGridTextBoxColumn
            With colPurchaseNo
                .MappingName = "PurchaseNo"
                .HeaderText = "PO No"
                .Width = 0
            End With
            colTransactDate = New DataGridTextBoxColumn
            With colTransactDate
                .MappingName = "TransactDate"
                .HeaderText = "PO Date"
                .Width = 0
            End With
            colSymbol = New DataGridTextBoxColumn
            With colSymbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            colTransactDebit = New DataGridTextBoxColumn
            With colTransactDebit
                .MappingName = "TransactDebit"
                .HeaderText = "Debit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            colTransactCredit = New DataGridTextBoxColumn
            With colTransactCredit
                .MappingName = "TransactCredit"
                .HeaderText = "Credit"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            colBillNo = New DataGridTextBoxColumn
            With colBillNo
                .MappingName = "BillNo"
                .HeaderText = "Bill No"
                .Width = 0
            End With
            colBillInstDiscountSum = New DataGridTextBoxColumn
            With colBillInstDiscountSum
                .MappingName = "BillInstDiscountSum"
                .HeaderText = "Bill Total"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With
            colAccountNo = New DataGridTextBoxColumn
            With colAccountNo
                .MappingName = "AccountNo"
                .HeaderText = "Account No"
                .Width = 0
            End With
            colAccountCodeNo = New DataGridTextBoxColumn
            With colAccountCodeNo
                .MappingName = "AccountCodeNo"
                .HeaderText = "Account Code / No"
                .Width = 0
            End With
            With cstNormalTableStyle.GridColumnStyles
                Dim eColumn As eGridStyle = Me._ShowColumn
                Select Case eColumn
                    Case eGridStyle.PurchaseOrderInstalment_Auto
                        colPurchaseNo.Width = 70
                        With colSymbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With colTransactDebit
                            ' The 200 taken off equals the fixed widths of PurchaseNo (70), Symbol
                            ' (40) and BillNo (90); the rest is split 25/25/50 among Debit, Bill
                            ' Total and Account Code. Example: a width of 457 leaves 457 - 57 -
                            ' 200 = 200, giving 50, 50 and 100. The widths come from the grid's
                            ' width when ShowColumn is set and are not recomputed on resize.
                            .Width = ((Me.Width - iRowHeaderWidth) - 200) * 0.25
                            .Alignment = HorizontalAlignment.Right
                        End With
                        colBillNo.Width = 90
                        With colBillInstDiscountSum
                            .Width = ((Me.Width - iRowHeaderWidth) - 200) * 0.25
                            .Alignment = HorizontalAlignment.Right
                        End With
                        colAccountCodeNo.Width = ((Me.Width - iRowHeaderWidth) - 200) * 0.5
                End Select

                .Add(colPurchaseInstID)
                .Add(colBillInstID)
                .Add(colAccountID)
                .Add(colCurrencyID)
                .Add(colPurchaseNo)
                .Add(colTransactDate)
                .Add(colSymbol)
                .Add(colTransactDebit)
                .Add(colBillNo)
                .Add(colTransactCredit)
                .Add(colBillInstDiscountSum)
                .Add(colAccountCodeNo)

            End With
            ' Added after its columns are filled in, so the grid applies the complete style when
            ' data with the matching table name is bound.
            TableStyles.Add(cstNormalTableStyle)
        End Set
    End Property
#End Region

End Class
