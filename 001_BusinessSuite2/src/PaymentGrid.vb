Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class PaymentGrid
    Inherits DataGrid

    ''' <summary>
    ''' A fresh instance is made here only to read FORMAT_CURRENCY and FORMAT_PERCENT for the Fee
    ''' and Chrg columns.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2()
    Private iRowCount As Integer                    'number of rows in the payment table
    Private iRowIndex As Integer                    'row index of the current row

    ''' <summary>
    ''' True at all times except while LoadPayment is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean                      'True: Form is in Design mode
    Private sEagleControlString As String
    Dim dvPayment As New DataView()
    Dim dsPayment As New DataSet()

    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Set only by TransferToVariable, from the current row, or reset to -1, "" and 0 when there is
    ''' none.
    ''' </summary>
    Public piPaymentID As Integer
    Public piPaymentTerm As Integer
    Public psPaymentMode As String
    Public ptPaymentNote As String
    Public pmPaymentFee As Decimal
    Public pcPaymentCharge As Decimal

    Dim fsFindPaymentID As String
    Dim osSortPayment As String
    Dim _SortBy As eSortOrder
    Dim GridStyle As String
    Dim csColumn As String
    Dim _ShowColumn As eGridStyle

    Public Enum eDesign
        No
        Yes
    End Enum
    Public Enum eGridStyle
        FullList_Auto
    End Enum
    Public Enum eSortOrder
        PaymentID
        PaymentID_DESC
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Same values as FindByPaymentID = 0 and SortBy = PaymentID, so LoadPayment works without
        ' setting either first.
        fsFindPaymentID = " PaymentID > 0 "
        osSortPayment = " PaymentID "
    End Sub

    ''' <summary>
    ''' Filter and sort are read only when the query is built, so set them before this call.
    ''' </summary>
    Public Sub LoadPayment()
        _NotLoadDataSet = False
        Call sbrFillPaymentGrid()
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
    ''' <summary>
    ''' Each load clears and refills this same DataSet, so a held reference sees the new rows.
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsPayment
        End Get
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            'Save the value of the Designing property
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

    Private Sub sbrFillPaymentGrid()

        ' An empty USER_ID selects Windows integrated authentication; the SQL logins below apply
        ' only when a user ID is set.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + ";DataBase =" + mdiBusinessSuite2.DATABASE + ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then   'Login with SQL Server User (is also the SQL Server Administrator)
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + "; DataBase =" + mdiBusinessSuite2.DATABASE + "; User ID=sa; Password=" + mdiBusinessSuite2.SA_PASSWORD + "; "
        Else                                        'Login with normal SQL Server User (User has SQL Server catalog at least db_DataReader
            sEagleControlString = "Server=" + mdiBusinessSuite2.SERVER_NAME + "; DataBase =" + mdiBusinessSuite2.DATABASE + "; User ID=" + mdiBusinessSuite2.USER_ID + "; Password=" + mdiBusinessSuite2.PASSWORD + "; "
        End If

        Dim myConnection As SqlConnection = New SqlConnection(sEagleControlString)

        Try
            ' The fragments carry their own spaces, e.g. "SELECT * FROM Payment WHERE  PaymentID =
            ' 7  ORDER BY  PaymentID DESC ".
            Dim sSQLStatement As String = "SELECT * FROM Payment WHERE " & fsFindPaymentID & " ORDER BY " & osSortPayment
            Dim dscmdPayment As SqlDataAdapter = New SqlDataAdapter(sSQLStatement, myConnection)
            ' Fill adds to an existing table, so the previous rows are cleared first.
            Me.DataSource = Nothing
            dsPayment.Clear()
            dscmdPayment.Fill(dsPayment, "dtPayment")
            ' Reached only on a successful fill; an error ends in the message box and callers get
            ' no exception.
            iRowCount = dsPayment.Tables("dtPayment").Rows.Count
            ' The table name dtPayment must equal the MappingName set in ShowColumn for that
            ' column layout to apply.
            dvPayment = New DataView(dsPayment.Tables("dtPayment"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvPayment.AllowNew = False
            Me.DataSource = dvPayment

        Catch exp As Exception
            If dsPayment.Tables.Contains("dtPayment") Then
                iRowCount = dsPayment.Tables("dtPayment").Rows.Count
            Else
                iRowCount = 0
            End If
            MsgBox(exp.Message)
        Finally
            myConnection.Close()
        End Try

    End Sub

    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when the grid has no current row.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            ' Only the ID is tested for DBNull; CType throws if any other column holds DBNull.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then     'If not empty grid
                ' Indexes 0 to 5 follow the order ShowColumn adds the columns: ID, Mode, Term,
                ' Fee, Charge, Note.
                Select Case _ShowColumn
                    Case Else
                        piPaymentID = CType(Me.Item(iRowIndex, 0), Integer)
                        psPaymentMode = CType(Me.Item(iRowIndex, 1), String)
                        piPaymentTerm = CType(Me.Item(iRowIndex, 2), Integer)
                        pmPaymentFee = CType(Me.Item(iRowIndex, 3), Decimal)
                        pcPaymentCharge = CType(Me.Item(iRowIndex, 4), Decimal)
                        ptPaymentNote = CType(Me.Item(iRowIndex, 5), String)

                End Select
            Else
                ' -1 marks no selection and differs from 0, which FindByPaymentID reads as all
                ' payments.
                piPaymentID = -1
                psPaymentMode = ""
                piPaymentTerm = 0
                pmPaymentFee = 0
                pcPaymentCharge = 0
                ptPaymentNote = ""
            End If
        Else
            piPaymentID = -1
            psPaymentMode = ""
            piPaymentTerm = 0
            pmPaymentFee = 0
            pcPaymentCharge = 0
            ptPaymentNote = ""
        End If
    End Sub
    ''' <summary>
    ''' Takes effect only at the next LoadPayment. Any other value becomes an exact match, e.g. 7
    ''' gives " PaymentID = 7 ".
    ''' </summary>
    Public WriteOnly Property FindByPaymentID() As Integer
        Set(ByVal Value As Integer)
            'Save the value and filter the data
            Select Case Value
                Case 0      'All Payment
                    fsFindPaymentID = " PaymentID > 0 "
                Case -2      'No Item was selected
                    fsFindPaymentID = " PaymentID = 0 "
                Case -3      'All ZERO-Payment
                    fsFindPaymentID = " PaymentID >= 0 "
                Case Else
                    fsFindPaymentID = " PaymentID = " & CStr(Value)
            End Select
        End Set
    End Property

    Public Property SortBy() As eSortOrder
        Get             'Retrieve the value of the SortBy property
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            'Save the value of the SortBy property
            _SortBy = Value
            Select Case Value
                Case eSortOrder.PaymentID
                    osSortPayment = " PaymentID "
                Case eSortOrder.PaymentID_DESC
                    osSortPayment = " PaymentID DESC "
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Widths are computed from Width at the moment this is set, so set it once the grid has its
    ''' final size.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            Dim tbcPaymentFee As DataGridTextBoxColumn
            Dim tbcPaymentID As DataGridTextBoxColumn

            Dim tbcPaymentMode As DataGridTextBoxColumn
            Dim tbcPaymentCharge As DataGridTextBoxColumn
            Dim tbcPaymentNote As DataGridTextBoxColumn
            Dim tbcPaymentIcon As DataGridTextBoxColumn
            Dim tbcPaymentTerm As DataGridTextBoxColumn

            ' Cleared first because TableStyles rejects a second style with the same MappingName
            ' when this is set again.
            TableStyles.Clear()
            Dim tsPayment As New DataGridTableStyle
            With tsPayment
                .MappingName = "dtPayment"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            'describes the Payment columns
            tbcPaymentID = New DataGridTextBoxColumn
            With tbcPaymentID
                .MappingName = "PaymentID"      'Name of the field in the Payment Table
                .HeaderText = "PayID"           'Name of the Grid Column
                .Width = 0
            End With

            tbcPaymentMode = New DataGridTextBoxColumn
            With tbcPaymentMode
                .MappingName = "PaymentMode"    'Name of the field in the Payment Table
                .HeaderText = "Payment Mode"    'Name of the Grid Column
                .Width = 0
            End With

            tbcPaymentTerm = New DataGridTextBoxColumn
            With tbcPaymentTerm
                .MappingName = "PaymentTerm"    'Name of the field in the Payment Table
                .HeaderText = "Term"            'Name of the Grid Column
                .Width = 0
            End With

            tbcPaymentFee = New DataGridTextBoxColumn
            With tbcPaymentFee
                .MappingName = "PaymentFee"     'Name of the field in the Payment Table
                .HeaderText = "Fee"             'Name of the Grid Column
                .Format = MDI.FORMAT_CURRENCY   'Dollar Format
                .Width = 0
            End With

            tbcPaymentCharge = New DataGridTextBoxColumn
            With tbcPaymentCharge
                .MappingName = "PaymentCharge"        'Name of the field in the Payment Table
                .HeaderText = "Chrg"                  'Name of the Grid Column
                .Format = MDI.FORMAT_PERCENT          'Percent Format
                .Width = 0
            End With

            tbcPaymentNote = New DataGridTextBoxColumn
            With tbcPaymentNote
                .MappingName = "PaymentNote"      'Name of the field in the table
                .HeaderText = "Note"              'Name of the Grid Column
                .Width = 0
            End With

            tbcPaymentIcon = New DataGridTextBoxColumn
            With tbcPaymentIcon
                .MappingName = "PaymentIcon"    'Name of the field in the Payment Table
                .HeaderText = "Icon"            'Name of the Grid Column
                .Width = 0
            End With

            With tsPayment.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.FullList_Auto
                        ' The 100 covers the two 50-wide Term and Chrg columns; at Width 368, (368
                        ' - 57 - 100) * 0.5 = 105.5, which CInt rounds to 106 for Mode and again
                        ' for Note.
                        tbcPaymentMode.Width = CInt((Width - iRowHeaderWidth - 100) * 0.5)
                        With tbcPaymentTerm
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tbcPaymentFee
                        End With
                        With tbcPaymentCharge
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tbcPaymentNote.Width = CInt((Width - iRowHeaderWidth - 100) * 0.5)

                End Select
                ' Columns left at width 0 take no screen space but stay in the style, keeping the
                ' positions TransferToVariable reads.
                .Add(tbcPaymentID)
                .Add(tbcPaymentMode)
                .Add(tbcPaymentTerm)
                .Add(tbcPaymentFee)
                .Add(tbcPaymentCharge)
                .Add(tbcPaymentNote)
                .Add(tbcPaymentIcon)
            End With
            TableStyles.Add(tsPayment)

        End Set
    End Property
End Class
