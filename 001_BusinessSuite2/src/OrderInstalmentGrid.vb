' Loads customer order instalments into this grid, filtered and sorted by fragments that the
' FindBy and SortBy properties set, and reads the selected row back into public fields. A caller
' sets the FindBy and SortBy properties, assigns ShowColumn to build the column layout, and then
' calls LoadOrderInstalment to run the query and bind the result. It calls TransferToVariable
' after the selection changes. The SQL text, the table style's MappingName and the column
' positions read in sbrTransferToVariable must all agree on the table name and the column order.
Imports System.Data
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Data.SqlClient

Public Class OrderInstalmentGrid

    Dim MDI As New mdiBusinessSuite2

    Private iRowCount, iRowIndex As Integer
    ''' <summary>
    ''' This is True except while LoadOrderInstalment is filling the grid, so code reached during
    ''' binding can tell, through NotLoadDataSet, that a load is in progress.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean
    Private sEagleControlString As String

    Private dvOrderInstalment As New DataView
    Private dsOrderInstalment As New DataSet

    ' GridColumnStyles
    Private iRowHeaderWidth As Integer = 57

    ' Get values
    Public piOrderInstID, piInvoiceInstID, piAccountID, piCurrencyID As Integer
    Public pyTransactDate As Date
    Public psOrderNo, psInvoiceNo, psAccountCodeNo, psSymbol As String

    ''' <summary>
    ''' These are filled by sbrTransferToVariable from the current row, or reset to defaults when
    ''' there is no usable row.
    ''' </summary>
    Public pmTransactDebit, pmTransactCredit As Decimal
    Public pmInvoiceInstDiscountSum As Decimal

    ''' <summary>
    ''' These are SQL WHERE fragments. The OrderInstID fragment has no leading AND because it
    ''' follows WHERE directly, and the other two start with " AND ", so they can only follow it.
    ''' Until their setters run they are Nothing, which VB concatenates as an empty string.
    ''' </summary>
    Private fsFindOrderInstID, fsFindORGANIZATION_ID, fsFindInvoiceInstID As String
    Private osSortOrderInstalment As String
    Private _SortBy As eSortOrder

    Private GridStyle, csColumn As String
    Private fsShowGrid As String
    Private _ShowColumn As eGridStyle

    Enum eSortOrder As Integer
        OrderInstID = 0
        OrderInstID_Desc = 1
    End Enum

    Enum eGridStyle As Integer
        CustomerOrderInstalment_Auto = 0
    End Enum


    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        fsFindOrderInstID = " OrderInstID > 0 "

        ' Setting the Default Sort 
        osSortOrderInstalment = " OrderInstID "
    End Sub

    ''' <summary>
    ''' The flag is cleared only for the duration of the fill. Errors from the query are caught
    ''' inside sbrFillOrderInstalmentGrid, so the flag is restored afterwards.
    ''' </summary>
    Public Sub LoadOrderInstalment()
        _NotLoadDataSet = False

        ' Loading data into Eagle Control
        sbrFillOrderInstalmentGrid()

        _NotLoadDataSet = True
    End Sub

    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = iRowIndex
        End Get
    End Property

    ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsOrderInstalment
        End Get
    End Property

    ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

    Enum eDesign As Integer
        No = 0
        Yes = 1
    End Enum

    ''' <summary>
    ''' Builds the connection string from settings on MDI, runs the filtered query and rebinds the
    ''' grid. With no filters set, the text is "SELECT * FROM vCustomerOrder_Instalment WHERE
    ''' OrderInstID &gt; 0  AND TransactDebit =0 ORDER BY  OrderInstID ". Only rows with a zero
    ''' debit are ever returned.
    ''' </summary>
    Private Sub sbrFillOrderInstalmentGrid()
        Dim cmdSelect As SqlCommand
        Dim selSelect As SqlDataAdapter
        Dim conConnect As SqlConnection
        Dim ssql As String

        ' Connection String (Connection to SQL)
        If MDI.USER_ID = "" Then
            sEagleControlString = "Server=" & MDI.SERVER_NAME & ";DataBase =" & MDI.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If MDI.LOCAL_ADMIN Then
                ' For Administration of SQL Server Change DB Schema & Table ..
                sEagleControlString = "Server=" & MDI.SERVER_NAME & "; DataBase =" & MDI.DATABASE & "; User ID=sa; Password=" & MDI.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & MDI.SERVER_NAME & "; DataBase =" & MDI.DATABASE & "; User ID=" & MDI.USER_ID & "; Password=" & MDI.PASSWORD & "; "
            End If
        End If

        conConnect = New SqlConnection(sEagleControlString)

        ' ** cmdSelect **
        cmdSelect = New SqlCommand

        ' ** selSelect **
        ssql = "SELECT * FROM vCustomerOrder_Instalment WHERE " & fsFindOrderInstID & fsFindInvoiceInstID & fsFindORGANIZATION_ID & " AND TransactDebit =0 ORDER BY " & osSortOrderInstalment
        selSelect = New SqlDataAdapter(ssql, conConnect)

        ' Get the Contents
        Me.DataSource = Nothing
        dsOrderInstalment.Clear()
        iRowCount = 0

        ' If the query fails, only a message is shown. The dataset has already been cleared, and
        ' RowCount is 0.
        Try
            ' The table name here must equal the MappingName in ShowColumn, or the custom column
            ' style is not applied.
            selSelect.Fill(dsOrderInstalment, "dtCustomerOrder_Instalment")

            ' Create the DataView object.
            iRowCount = dsOrderInstalment.Tables("dtCustomerOrder_Instalment").Rows.Count
            ' A new view is made on each load, so any earlier view is dropped along with its
            ' binding.
            dvOrderInstalment = New DataView(dsOrderInstalment.Tables("dtCustomerOrder_Instalment"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvOrderInstalment.AllowNew = False

            ' Bind the DataGrid object to the DataView object.
            Me.DataSource = dvOrderInstalment
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into the public fields, reading by column position. Positions 0 to 11
    ''' follow the order in which ShowColumn adds column styles (OrderInstID … AccountCodeNo), so
    ''' reordering those Add calls changes which value lands in each field. Only column 0 is checked
    ''' for DBNull.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = Me.CurrentRowIndex

        If iRowIndex >= 0 Then
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Select Case Me._ShowColumn
                    Case 0
                End Select

                piOrderInstID = CInt(Me.Item(iRowIndex, 0))
                piInvoiceInstID = CInt(Me.Item(iRowIndex, 1))
                piAccountID = CInt(Me.Item(iRowIndex, 2))
                piCurrencyID = CInt(Me.Item(iRowIndex, 3))
                psOrderNo = CStr(Me.Item(iRowIndex, 4))
                pyTransactDate = CDate(Me.Item(iRowIndex, 5))
                psSymbol = CStr(Me.Item(iRowIndex, 6))
                pmTransactDebit = CDec(Me.Item(iRowIndex, 7))
                pmTransactCredit = CDec(Me.Item(iRowIndex, 8))
                psInvoiceNo = CStr(Me.Item(iRowIndex, 9))
                pmInvoiceInstDiscountSum = CDec(Me.Item(iRowIndex, 10))
                psAccountCodeNo = CStr(Me.Item(iRowIndex, 11))
            Else
                ' With no valid row, CurrencyID is set to -1 rather than 0 and the date to Today.
                ' Callers can use piCurrencyID = -1 to detect that nothing was selected.
                piOrderInstID = 0
                piInvoiceInstID = 0
                piAccountID = 0
                piCurrencyID = -1
                psOrderNo = ""
                pyTransactDate = Today
                psSymbol = ""
                pmTransactDebit = 0
                pmTransactCredit = 0
                psInvoiceNo = ""
                pmInvoiceInstDiscountSum = 0
                psAccountCodeNo = ""
            End If
        Else
            piOrderInstID = 0
            piInvoiceInstID = 0
            piAccountID = 0
            piCurrencyID = -1
            psOrderNo = ""
            pyTransactDate = Today
            psSymbol = ""
            pmTransactDebit = 0
            pmTransactCredit = 0
            psInvoiceNo = ""
            pmInvoiceInstDiscountSum = 0
            psAccountCodeNo = ""
        End If
    End Sub

    ''' <summary>
    ''' 0 gives "&gt; 0", the constructor default. -2 gives "= 0", and -3 gives "&gt;= 0". Any other
    ''' value becomes an equality test, so 15 yields " OrderInstID = 15". The new fragment takes
    ''' effect only at the next LoadOrderInstalment.
    ''' </summary>
    WriteOnly Property FindByOrderInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindOrderInstID = " OrderInstID > 0 "
                Case -2 'Find all OrderInstID = 0
                    fsFindOrderInstID = " OrderInstID = 0 "
                Case -3 'Find all OrderInstID >= 0
                    fsFindOrderInstID = " OrderInstID >= 0 "
                Case Else
                    fsFindOrderInstID = " OrderInstID = " & Value & ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' -2 clears the fragment, which removes the organization condition entirely. -3 keeps only
    ''' OrganizationID &gt; 0. Every other value, negative or not, becomes an equality test, for
    ''' example 7 gives " AND OrganizationID = 7".
    ''' </summary>
    WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case -2 'Find all Account which is blank
                    fsFindORGANIZATION_ID = ""
                Case -3 'Find all Account which is not blank
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value & ""
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value & ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the invoice condition, -2 keeps rows with InvoiceInstID = 0, and -3 keeps rows
    ''' above 0. Any other value is matched exactly.
    ''' </summary>
    WriteOnly Property FindByInvoiceInstID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindInvoiceInstID = ""
                Case -2 'Find all InvoiceInstID which are blank
                    fsFindInvoiceInstID = " AND InvoiceInstID =0 "
                Case -3 'Find all InvoiceInstID which are not blank
                    fsFindInvoiceInstID = " AND InvoiceInstID >0 "
                Case Else
                    fsFindInvoiceInstID = " AND InvoiceInstID = " & Value & ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The stored enum value is always updated. The ORDER BY text changes only for the two known
    ''' values, so any other value keeps the previous ordering.
    ''' </summary>
    Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value
                Case eSortOrder.OrderInstID
                    osSortOrderInstalment = " OrderInstID "
                Case eSortOrder.OrderInstID_Desc
                    osSortOrderInstalment = " OrderInstID DESC "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the single table style from scratch. Until this property is assigned, no custom
    ''' style exists and the grid shows its default columns.
    ''' </summary>
    Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            Dim TextCol1 As DataGridTextBoxColumn
            Dim TextCol2 As DataGridTextBoxColumn
            Dim TextCol3 As DataGridTextBoxColumn
            Dim TextCol4 As DataGridTextBoxColumn
            Dim TextCol5 As DataGridTextBoxColumn
            Dim TextCol6 As DataGridTextBoxColumn
            Dim TextCol7 As DataGridTextBoxColumn
            Dim TextCol8 As DataGridTextBoxColumn
            Dim TextCol9 As DataGridTextBoxColumn
            Dim TextCol10 As DataGridTextBoxColumn
            Dim TextCol11 As DataGridTextBoxColumn
            Dim TextCol12 As DataGridTextBoxColumn
            Dim TextCol13 As DataGridTextBoxColumn

            _ShowColumn = Value
            Me.TableStyles.Clear()
            Dim myGridTableStyle As New DataGridTableStyle

            With myGridTableStyle
                .MappingName = "dtCustomerOrder_Instalment"
                .AlternatingBackColor = Color.WhiteSmoke
                ' Header-click sorting is off, so rows stay in the ORDER BY order that SortBy
                ' chose.
                .AllowSorting = False
            End With

            ' Invisible Columns
            TextCol8 = New DataGridTextBoxColumn
            With TextCol8
                .MappingName = "OrderInstID"
                .HeaderText = "OrdIID"
                .Width = 0
            End With
            TextCol6 = New DataGridTextBoxColumn
            With TextCol6
                .MappingName = "InvoiceInstID"
                .HeaderText = "InvIID"
                .Width = 0
            End With
            TextCol2 = New DataGridTextBoxColumn
            With TextCol2
                .MappingName = "AccountID"
                .HeaderText = "AccID"
                .Width = 0
            End With
            TextCol4 = New DataGridTextBoxColumn
            With TextCol4
                .MappingName = "CurrencyID"
                .HeaderText = "CurID"
                .Width = 0
            End With
            TextCol9 = New DataGridTextBoxColumn
            With TextCol9
                .MappingName = "OrderNo"
                .HeaderText = "Order No"
                .Width = 0
            End With
            TextCol12 = New DataGridTextBoxColumn
            With TextCol12
                .MappingName = "TransactDate"
                .HeaderText = "Ord Date"
                .Width = 0
            End With
            TextCol10 = New DataGridTextBoxColumn
            With TextCol10
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With
            TextCol13 = New DataGridTextBoxColumn
            With TextCol13
                .MappingName = "TransactDebit"
                .HeaderText = "Debit"
                ' The currency columns take their display format from MDI.FORMAT_CURRENCY.
                .Format = MDI.FORMAT_CURRENCY
                .Width = 0
            End With
            TextCol11 = New DataGridTextBoxColumn
            With TextCol11
                .MappingName = "TransactCredit"
                .HeaderText = "Credit"
                .Format = MDI.FORMAT_CURRENCY
                .Width = 0
            End With
            TextCol7 = New DataGridTextBoxColumn
            With TextCol7
                .MappingName = "InvoiceNo"
                .HeaderText = "Invoice No"
                .Width = 0
            End With
            TextCol5 = New DataGridTextBoxColumn
            With TextCol5
                .MappingName = "InvoiceInstDiscountSum"
                .HeaderText = "Invoice Total"
                .Format = MDI.FORMAT_CURRENCY
                .Width = 0
            End With
            TextCol3 = New DataGridTextBoxColumn
            With TextCol3
                .MappingName = "AccountNo"
                .HeaderText = "Account No"
                .Width = 0
            End With
            TextCol1 = New DataGridTextBoxColumn
            With TextCol1
                .MappingName = "AccountCodeNo"
                .HeaderText = "Account Code / No"
                .Width = 0
            End With

            ' Visible Columns
            With myGridTableStyle.GridColumnStyles
                Select Case Value
                    Case eGridStyle.CustomerOrderInstalment_Auto
                        TextCol9.Width = 90
                        With TextCol10
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With TextCol11
                            ' The three proportional columns share whatever is left after the row
                            ' header and 200 pixels, which equal the fixed widths 90 + 40 + 70.
                            ' For example, with a grid Width of 657 the remainder is 400, which
                            ' gives Credit 100, Invoice Total 100 and Account Code 200. The widths
                            ' are calculated once, when this property is set, so a later resize
                            ' does not change them.
                            .Width = CInt((Me.Width - iRowHeaderWidth - 200) * 0.25)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        TextCol7.Width = 70
                        With TextCol5
                            .Width = CInt((Me.Width - iRowHeaderWidth - 200) * 0.25)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        TextCol1.Width = CInt((Me.Width - iRowHeaderWidth - 200) * 0.5)
                End Select

                ' This Add order fixes the column positions that sbrTransferToVariable reads: 0 is
                ' OrderInstID and 11 is AccountCodeNo.
                .Add(TextCol8)
                .Add(TextCol6)
                .Add(TextCol2)
                .Add(TextCol4)
                .Add(TextCol9)
                .Add(TextCol12)
                .Add(TextCol10)
                .Add(TextCol13)
                .Add(TextCol11)
                .Add(TextCol7)
                .Add(TextCol5)
                .Add(TextCol1)
            End With

            Me.TableStyles.Add(myGridTableStyle)
        End Set
    End Property
End Class
