' Shows rows of the Department table in a read-only grid and returns the selected row's ID and
' name to the caller. FindByDepartmentID and SortBy build the WHERE and ORDER BY text, and
' ShowColumn installs the column layout. LoadDepartment then picks credentials from the shared
' mdiBusinessSuite2 settings, refills the dtDepartment table and binds a new DataView.
' TransferToVariable copies the current row into piDepartmentID and psDepartmentName. Option
' Strict is on here, so every Object and Double conversion is written out with CInt or CStr.
Option Strict On

Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms

Imports System.Data.SqlClient

''' <summary>
''' One DataSet lives as long as the control, while its DataView is replaced on each load; within
''' this class, the public ID and name fields are set only by TransferToVariable.
''' </summary>
Public Class DepartmentGrid

    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Rows returned by the last fill; it is set to 0 before Fill runs, so an exception inside Fill
    ''' leaves it at 0.
    ''' </summary>
    Private iRowCount As Integer
    ''' <summary>
    ''' Index saved by the last TransferToVariable; it is below 0 when nothing is current.
    ''' </summary>
    Private iRowIndex As Integer

    ''' <summary>
    ''' Goes False for the duration of LoadDepartment and back to True afterwards, which lets event
    ''' code raised by rebinding tell a load from a user action.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean

    Private sEagleControlString As String

    Private dvDepartment As New DataView
    Private dsDepartment As New DataSet
    ''' <summary>
    ''' Row header allowance in pixels, subtracted before the name and note columns share the grid
    ''' width.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    '-----------------------------------
    '-----------------------------------
    Public piDepartmentID As Integer
    Public psDepartmentName As String

    '-----------------------------------
    '-----------------------------------
    Private fsFindDepartmentID As String
    ''' <summary>
    ''' ORDER BY fragment; set in the constructor and by SortBy.
    ''' </summary>
    Private osSortDepartment As String
    '-----------------------------------
    '-----------------------------------
    Private _SortBy As eSortOrder
    Private GridStyle As String
    '-----------------------------------
    Private csColumn As String
    '-----------------------------------
    '-----------------------------------
    Private _ShowColumn As eGridStyle
    '-----------------------------------
    '-----------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        '-------------------------------
        fsFindDepartmentID = " DepartmentID > 0 "
        osSortDepartment = " DepartmentID "
    End Sub

    '===============================
    '===============================
    Public Sub LoadDepartment()

        ' Because sbrFillDepartmentGrid handles its own exceptions, control always comes back here
        ' to restore the flag.
        _NotLoadDataSet = False

        sbrFillDepartmentGrid()

        _NotLoadDataSet = True
    End Sub
    '------------------------------------
    '------------------------------------
    Public Sub TransferToVariable()
        sbrTransferToVariable()

    End Sub
    '------------------------------------
    '------------------------------------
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
            DataSet = dsDepartment
        End Get
    End Property
    '--------------------------------------------
    '--------------------------------------------
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property
    '--------------------------------------------
    '--------------------------------------------
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            ' eDesign.No clears the design flag, and every other value sets it.
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property
    '------------------------------------------------
    '------------------------------------------------
    Private Sub sbrFillDepartmentGrid()

        ' When USER_ID is empty or Nothing, the connection uses Windows authentication. Otherwise
        ' LOCAL_ADMIN decides between the sa login with SA_PASSWORD and the stored USER_ID and
        ' PASSWORD.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" _
            & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" _
               & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD _
               & "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" _
               & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID _
               & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If
        End If

        ' The connection is left closed; SqlDataAdapter.Fill opens and closes it around the query,
        ' and the Finally block closes it on every path.
        Dim cnBS As New SqlConnection(sEagleControlString)

        Try

            ' The fragments are joined into one statement. For example, FindByDepartmentID -2 with
            ' SortBy DepartmentName gives SELECT * FROM Department WHERE DepartmentID = 0 ORDER BY
            ' DepartmentName.
            Dim sSelect As String
            '-------------------------------------------------------
            '-------------------------------------------------------
            sSelect = "SELECT * FROM Department" _
                   & " WHERE " & fsFindDepartmentID _
                   & " ORDER BY " & osSortDepartment
            Dim daBaseField As New SqlDataAdapter(sSelect, cnBS)
            '-------------------------------------------------------
            '-------------------------------------------------------
            DataSource = Nothing
            ' Unbinding just before means a failed fill leaves the grid showing nothing. Clear
            ' removes the rows but keeps the dtDepartment columns, so Fill does not add rows on
            ' top of an earlier load.
            dsDepartment.Clear()
            iRowCount = 0
            ' The first Fill creates dtDepartment, and later fills reuse it; the name must match
            ' the Tables lookups and the MappingName in ShowColumn.
            daBaseField.Fill(dsDepartment, "dtDepartment")
            iRowCount = dsDepartment.Tables("dtDepartment").Rows.Count
            '-------------------------------------------------------
            '-------------------------------------------------------
            dvDepartment = New DataView(dsDepartment.Tables("dtDepartment"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvDepartment.AllowNew = False
            DataSource = dvDepartment


        Catch sbrError As Exception
            ' Errors are shown and not rethrown, so LoadDepartment returns normally and RowCount
            ' is 0.
            MsgBox(sbrError.Message)
        Finally
            cnBS.Close()
        End Try

    End Sub

    '--------------------------------------
    '--------------------------------------
    Private Sub sbrTransferToVariable()
        ' The ID and name are taken from columns 0 and 1 of the current row, which is the order
        ' ShowColumn adds them in. A negative index or a DBNull ID yields 0 and "", so a real row
        ' with ID 0 cannot be told apart from no selection.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            If IsDBNull(Me.Item(iRowIndex, 0)) = False Then
                ' CInt and CStr convert the cell Objects, as Option Strict On requires.
                piDepartmentID = CInt(Me.Item(iRowIndex, 0))
                psDepartmentName = CStr(Me.Item(iRowIndex, 1))
            Else
                piDepartmentID = 0
                psDepartmentName = ""
            End If
        Else
            piDepartmentID = 0
            psDepartmentName = ""
        End If
    End Sub
    '--------------------------------------
    '--------------------------------------
    Public WriteOnly Property FindByDepartmentID() As Integer

        Set(ByVal Value As Integer)
            ' This is applied at the next LoadDepartment. 0 lists IDs above 0, -2 lists only 0,
            ' and -3 lists 0 and above; anything else, -1 included, becomes an exact match, so 4
            ' gives DepartmentID = 4.
            Select Case Value
                Case 0 : fsFindDepartmentID = " DepartmentID > 0 "
                Case -2 : fsFindDepartmentID = " DepartmentID = 0 "
                Case -3 : fsFindDepartmentID = " DepartmentID >= 0 "
                Case Else : fsFindDepartmentID = " DepartmentID = " & CStr(Value)
            End Select

        End Set
    End Property
    '--------------------------------------
    '--------------------------------------
    Public Property SortBy() As eSortOrder

        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            ' An undefined enum value is stored in _SortBy but keeps the old ORDER BY fragment.
            Select Case Value
                Case eSortOrder.DepartmentID : osSortDepartment = " DepartmentID "
                Case eSortOrder.DepartmentID_DESC : osSortDepartment = " DepartmentID DESC "
                Case eSortOrder.DepartmentName : osSortDepartment = " DepartmentName "
                Case eSortOrder.DepartmentName_DESC : osSortDepartment = " DepartmentName DESC "
            End Select
        End Set
    End Property

    Public Enum eSortOrder
        DepartmentID
        DepartmentID_DESC
        DepartmentName
        DepartmentName_DESC
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum
    '--------------------------------------
    '--------------------------------------
    Public Property ShowColumn() As eGridStyle

        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' Any earlier styles are dropped, so each set leaves a single style built for the
            ' chosen layout.
            TableStyles.Clear()

            Dim myGridStyle As DataGridTableStyle = New DataGridTableStyle
            With myGridStyle
                ' This has to equal the table name used by Fill, or the grid falls back to its
                ' default columns.
                .MappingName = "dtDepartment"
                .AlternatingBackColor = System.Drawing.Color.WhiteSmoke
            End With
            '-----------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------
            Dim DepartmentID As New DataGridTextBoxColumn
            With DepartmentID
                .MappingName = "DepartmentID"
                .HeaderText = "DptID"
                ' A width of 0 hides the ID column while keeping it at index 0 for
                ' TransferToVariable; Icon is hidden the same way.
                .Width = 0
            End With
            '-----------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------
            Dim DepartmentName As New DataGridTextBoxColumn
            With DepartmentName
                .MappingName = "DepartmentName"
                .HeaderText = "Department"
                .Width = 0
            End With
            '-----------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------
            Dim DepartmentNote As New DataGridTextBoxColumn
            With DepartmentNote
                .MappingName = "DepartmentNote"
                .HeaderText = "Note"
                .Width = 0
            End With
            '-----------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------
            Dim DepartmentIcon As New DataGridTextBoxColumn
            With DepartmentIcon
                .MappingName = "DepartmentIcon"
                .HeaderText = "Icon"
                .Width = 0
            End With

            With myGridStyle.GridColumnStyles
                '-----------------------------------------------------------------------------------------------
                '-----------------------------------------------------------------------------------------------
                Select Case _ShowColumn
                    '-------------------------------------------------------------------------------------------
                    '-------------------------------------------------------------------------------------------
                    'FullList_Auto
                    '-------------------------------------------------------------------------------------------
                    Case eGridStyle.FullList_Auto
                        ' Width minus the row header is split 40/60. For example, Width 560 leaves
                        ' 503: 201.2 becomes 201 and 301.8 becomes 302, which sum to 503. The
                        ' widths use Width as it is when the property is set, and resizing later
                        ' does not change them.
                        DepartmentName.Width = CInt((Width - iRowHeaderWidth - 0) * 0.4)
                        DepartmentNote.Width = CInt((Width - iRowHeaderWidth - 0) * 0.6)
                End Select
                ' The Add order sets the column indexes: ID is 0 and name is 1, which
                ' TransferToVariable depends on.
                .Add(DepartmentID)
                .Add(DepartmentName)
                .Add(DepartmentNote)
                .Add(DepartmentIcon)

            End With

            TableStyles.Add(myGridStyle)

        End Set
    End Property

    '----------------------------------------------
    '----------------------------------------------
    Public Enum eGridStyle
        ''' <summary>
        ''' The single layout; ShowColumn handles it by name.
        ''' </summary>
        FullList_Auto
    End Enum
End Class
