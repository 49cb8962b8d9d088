' PositionGrid is a read-only grid of job positions and their employees, loaded from the
' vJobPosition_Employee view. Callers set the FindBy and SortBy properties, then call
' LoadPosition, which builds the SQL WHERE and ORDER BY clauses from the stored fragments and
' fills dsPosition. The ViewBy properties filter the loaded rows in memory through dvPosition
' without querying again. ShowColumn builds the table style that decides which columns are visible
' and their order. TransferToVariable copies the selected row into the public pi/ps/py/pt/pb
' fields, reading cells by position in that style's order.
Partial Public Class PositionGrid
    Inherits System.Windows.Forms.DataGrid

#Region " *** GLOBAL ***"
    Private MDI As New mdiBusinessSuite2
    Private iRowCount As Integer
    Private iRowIndex As Integer
    Private _NotLoadDataSet As Boolean = True 'Jika True maka Pembacaan DataSet cuma terjadi di Postion, jika False maka pembacaan terjadi diluar Class ini
    Private bDesign As Boolean
    Private sEagleControlString As String
    Private dvPosition As New DataView
    Private dsPosition As New DataSet
    ''' <summary>
    ''' Pixel width held back for the row header in ShowColumn's width formulas.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    ''' <summary>
    ''' Public fields are filled by sbrTransferToVariable from the current row. They are reset to
    ''' defaults whenever it runs.
    ''' </summary>
    Public piPositionID As Integer
    Public piEmployeeID As Integer
    Public piDepartmentID As Integer
    Public piTitleID As Integer
    Public psDepartmentName As String
    Public psTitleName As String
    Public ptJobDescription As String
    Public pyPositionWEFrom As DateTime
    Public pyPositionWETill As DateTime
    Public pbOldPosition As Boolean
    ''' <summary>
    ''' None means "no filter" for FindByOldPosition. Yes and No add OldPosition = 1 or 0.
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
    ''' <summary>
    ''' Find fragments are joined as-is into the WHERE clause. Only fsFindPositionID lacks a leading
    ''' AND, so it must always hold a condition. The others may be empty, and an unset one is
    ''' Nothing, which VB joins as an empty string.
    ''' </summary>
    Private fsFindPositionID As String
    Private fsFindEMPLOYEE_ID As String
    Private fsFindOldPosition As String
    Private fsFindPositionAsAt As String

    ' Viewing Variable
    Private vsFilterPositionID As String
    ''' <summary>
    ''' View fragments are joined into dvPosition.RowFilter. vsFilterPositionID is always a full
    ''' condition so the " AND ..." parts can follow it.
    ''' </summary>
    Private vsFilterDepartmentID As String
    Private vsFilterTitleID As String

    ' Sorting Variabel
    Private osSortPosition As String
    Public Enum eSortOrder As Integer
        PositionWEFrom
        PositionWEFrom_DESC
    End Enum
    Private _SortBy As eSortOrder

    Private GridStyle As String
    Private csColumn As String

    Public Enum eGridStyle As Integer
        FullList_Auto
        PositionHistory_Auto
    End Enum
    Private _ShowColumn As eGridStyle

    ''' <summary>
    ''' These defaults ensure the first LoadPosition produces a valid "WHERE PositionID &gt; 0 ...
    ''' ORDER BY PositionWEFrom" even if no Find or Sort property was set.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        'Initialization Variable
        fsFindPositionID = " PositionID > 0 "
        vsFilterPositionID = "PositionID >0 "
        osSortPosition = " PositionWEFrom "
    End Sub

#End Region

#Region " *** PROCEDURE & FUNCTION ***"

#Region "Public Procedure"
    ''' <summary>
    ''' _NotLoadDataSet reads False only while the fill runs, and the NotLoadDataSet property
    ''' exposes this.
    ''' </summary>
    Public Sub LoadPosition()
        _NotLoadDataSet = False
        sbrFillPositionGrid()
        _NotLoadDataSet = True
    End Sub
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

#End Region

#Region "Public Property"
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
            Return dsPosition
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

#End Region

#Region "Procedure & Function"
    ''' <summary>
    ''' Picks a connection string, runs the query, and rebinds the grid to a fresh view of the
    ''' result. Example: FindByEMPLOYEE_ID = 5 and FindByOldPosition = No give "WHERE PositionID
    ''' &gt; 0 AND EmployeeID = 5 AND OldPosition = 0 ORDER BY PositionWEFrom".
    ''' </summary>
    Private Sub sbrFillPositionGrid()
        Dim SqlComm As SqlClient.SqlCommand
        Dim Sqlcon As SqlClient.SqlConnection
        Dim Sqldar As SqlClient.SqlDataAdapter
        Dim sSQL As String
        Dim MyErr As Exception
        '------------------------------

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                ";DataBase =" & mdiBusinessSuite2.DATABASE & _
                ";Integrated Security=SSPI; " & _
                "Trusted_Connection=yes; "

        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
            "; DataBase =" & mdiBusinessSuite2.DATABASE & _
            "; User ID=" & mdiBusinessSuite2.USER_ID & _
            "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        Sqlcon = New System.Data.SqlClient.SqlConnection(sEagleControlString)
        SqlComm = New SqlClient.SqlCommand

        Try
            sSQL = "SELECT * FROM vJobPosition_Employee WHERE " & _
            fsFindPositionID & _
            fsFindEMPLOYEE_ID & _
            fsFindOldPosition & _
            fsFindPositionAsAt & _
            " ORDER BY " & osSortPosition

            Sqldar = New SqlClient.SqlDataAdapter(sSQL, Sqlcon)

            ' Unbinds the grid before the table is cleared and refilled, so it is not bound to the
            ' table while the rows change.
            Me.DataSource = Nothing
            ' Clear removes rows but keeps the table, so Fill appends into the existing
            ' dtJobPosition_Employee schema.
            dsPosition.Clear()
            Sqldar.Fill(dsPosition, "dtJobPosition_Employee")

            iRowCount = dsPosition.Tables("dtJobPosition_Employee").Rows.Count

            ' A new DataView starts with an empty RowFilter. Any earlier ViewBy filter is stored
            ' but not applied until a ViewBy property is set again.
            dvPosition = New DataView(dsPosition.Tables("dtJobPosition_Employee"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvPosition.AllowNew = False

            Me.DataSource = dvPosition

        Catch MyErr
            ' On failure the grid stays unbound, because DataSource was set to Nothing above, and
            ' the count reads zero.
            iRowCount = 0
            MsgBox(MyErr.Message)
        Finally
            ' Fill opens and closes the connection itself. This Close also covers a failure
            ' between creating the connection and filling.
            Sqlcon.Close()
        End Try
        '------------------------------
    End Sub

    ''' <summary>
    ''' Defaults are set first, so with no current row or a null key the caller still gets zeros,
    ''' empty strings, today as the start, and a fixed far-future end date.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        piPositionID = 0
        piEmployeeID = 0
        piDepartmentID = 0
        piTitleID = 0
        psDepartmentName = ""
        psTitleName = ""
        pyPositionWEFrom = Today
        pyPositionWETill = #12/31/2078#
        ptJobDescription = ""
        pbOldPosition = False

        ' CurrentRowIndex is -1 when the grid has no rows or no current row.
        iRowIndex = CurrentRowIndex
        If iRowIndex < 0 Then Exit Sub
        If IsDBNull(Me.Item(iRowIndex, 0)) Then Exit Sub

        ' Every style reads the same positions. They match the order ShowColumn adds column
        ' styles: 0 PositionID, 7 DepartmentName, 9 and 10 the effective dates, 12 OldPosition.
        ' Hidden zero-width columns still count.
        Select Case _ShowColumn
            Case Else
                piPositionID = Me.Item(iRowIndex, 0)
                piEmployeeID = Me.Item(iRowIndex, 1)
                piDepartmentID = Me.Item(iRowIndex, 2)
                piTitleID = Me.Item(iRowIndex, 3)
                psDepartmentName = Convert.ToString(Me.Item(iRowIndex, 7))
                psTitleName = Convert.ToString(Me.Item(iRowIndex, 8))
                pyPositionWEFrom = Me.Item(iRowIndex, 9)
                pyPositionWETill = Me.Item(iRowIndex, 10)
                ptJobDescription = Convert.ToString(Me.Item(iRowIndex, 11))
                pbOldPosition = Me.Item(iRowIndex, 12)

        End Select
    End Sub

    ''' <summary>
    ''' The rebind is skipped when the combined filter is unchanged and dvPosition is already the
    ''' source. Otherwise the grid is unbound while RowFilter changes, then bound again.
    ''' </summary>
    Private Sub sbrViewPosition()
        If dvPosition.RowFilter = vsFilterPositionID & vsFilterDepartmentID & vsFilterTitleID AndAlso Me.DataSource Is dvPosition Then Exit Sub
        Me.DataSource = Nothing
        dvPosition.RowFilter = vsFilterPositionID & vsFilterDepartmentID & vsFilterTitleID
        Me.DataSource = dvPosition
    End Sub

#Region " *** Find ***"
    ''' <summary>
    ''' Value codes: 0 means any positive ID, -2 only ID 0, -3 zero or more, and any other value
    ''' that exact ID. Takes effect at the next LoadPosition.
    ''' </summary>
    Public WriteOnly Property FindByPositionID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindPositionID = " PositionID > 0 "
                Case Is = -2
                    fsFindPositionID = " PositionID = 0 "
                Case -3
                    fsFindPositionID = " PositionID >= 0 "
                Case Else
                    fsFindPositionID = " PositionID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' 0 drops the employee condition, -2 keeps unassigned rows (EmployeeID 0), -3 keeps only
    ''' assigned rows, and any other value matches that employee.
    ''' </summary>
    Public WriteOnly Property FindByEMPLOYEE_ID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindEMPLOYEE_ID = ""
                Case -2
                    fsFindEMPLOYEE_ID = " AND EmployeeID =0 "
                Case -3
                    fsFindEMPLOYEE_ID = " AND EmployeeID >0 "
                Case Else
                    fsFindEMPLOYEE_ID = " AND EmployeeID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByOldPosition() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindOldPosition = " AND OldPosition = 0 "
                Case eBoolean.Yes
                    fsFindOldPosition = " AND OldPosition = 1 "
                Case Else
                    fsFindOldPosition = ""
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Comparing with Nothing tests against DateTime.MinValue, so assigning Nothing clears the
    ''' filter. Otherwise only positions whose from/till range covers that day are kept.
    ''' </summary>
    Public WriteOnly Property FindByPositionAsAt() As DateTime
        Set(ByVal Value As DateTime)
            If Value <> Nothing Then
                fsFindPositionAsAt = " AND (PositionWEFrom <= '" & Value.Date.ToString("yyy-MM-dd") & _
                    "' AND PositionWETill >= '" & Value.Date.ToString("yyy-MM-dd") & "') "
            Else
                fsFindPositionAsAt = ""
            End If
        End Set
    End Property

#End Region

#Region " *** View ***"
    ''' <summary>
    ''' Values of zero or less reset to the always-true "PositionID &gt;0 " head. Example: with
    ''' ViewByDepartmentID = 4 the filter becomes "PositionID &gt;0  AND DepartmentID = 4".
    ''' </summary>
    Public WriteOnly Property ViewByPositionID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterPositionID = "PositionID = " & Value.ToString
            Else
                vsFilterPositionID = "PositionID >0 "
            End If
            sbrViewPosition()
        End Set
    End Property
    ''' <summary>
    ''' Values of zero or less remove the department term. The view is refiltered at once, with no
    ''' new query.
    ''' </summary>
    Public WriteOnly Property ViewByDepartmentID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterDepartmentID = " AND DepartmentID = " & Value.ToString
            Else
                vsFilterDepartmentID = ""
            End If
            sbrViewPosition()
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as ViewByDepartmentID, for TitleID.
    ''' </summary>
    Public WriteOnly Property ViewByTitleID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterTitleID = " AND TitleID = " & Value.ToString
            Else
                vsFilterTitleID = ""
            End If
            sbrViewPosition()
        End Set
    End Property

#End Region

#Region " *** Sorting ***"
    ''' <summary>
    ''' Only changes the ORDER BY used by the next LoadPosition. Rows already loaded are not
    ''' re-sorted.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            Select Case Value
                Case eSortOrder.PositionWEFrom
                    osSortPosition = " PositionWEFrom "
                Case eSortOrder.PositionWEFrom_DESC
                    osSortPosition = " PositionWEFrom DESC "
            End Select
        End Set
    End Property

#End Region

#Region " *** Grid Style ***"

    ''' <summary>
    ''' Rebuilds the single table style each time it is set. Every column starts at width 0
    ''' (hidden), and the chosen style widens some of them. The style only takes effect because its
    ''' MappingName equals the table name used by Fill.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            TableStyles.Clear()
            ' ______________________ Text Style_____________________
            Dim tsHeader As New DataGridTableStyle
            With tsHeader
                .MappingName = "dtJobPosition_Employee"
                .AlternatingBackColor = Color.WhiteSmoke
                ' History view turns off header-click sorting, keeping rows in the SQL
                ' PositionWEFrom order.
                If _ShowColumn = eGridStyle.PositionHistory_Auto Then
                    .AllowSorting = False
                End If
            End With

            Dim tcPositionID As New DataGridTextBoxColumn
            With tcPositionID
                .MappingName = "PositionID"
                .HeaderText = "PosID"
                .Width = 0
            End With
            Dim tcEmployeeID As New DataGridTextBoxColumn
            With tcEmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With
            Dim tcDepartmentID As New DataGridTextBoxColumn
            With tcDepartmentID
                .MappingName = "DepartmentID"
                .HeaderText = "DptID"
                .Width = 0
            End With
            Dim tcTitleID As New DataGridTextBoxColumn
            With tcTitleID
                .MappingName = "TitleID"
                .HeaderText = "TitID"
                .Width = 0
            End With
            Dim tcOrganizationID As New DataGridTextBoxColumn
            With tcOrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            Dim tcEmployeeNo As New DataGridTextBoxColumn
            With tcEmployeeNo
                .MappingName = "EmployeeNo"
                .HeaderText = "Emp No"
                .Width = 0
            End With
            Dim tcFullName As New DataGridTextBoxColumn
            With tcFullName
                .MappingName = "FullName"
                .HeaderText = "Full Name"
                .Width = 0
            End With
            Dim tcIdentityNo As New DataGridTextBoxColumn
            With tcIdentityNo
                .MappingName = "IdentityNo"
                .HeaderText = "Identity No"
                .Width = 0
            End With
            Dim tcDepartmentName As New DataGridTextBoxColumn
            With tcDepartmentName
                .MappingName = "DepartmentName"
                .HeaderText = "Department"
                .Width = 0
            End With
            Dim tcTitleName As New DataGridTextBoxColumn
            With tcTitleName
                .MappingName = "TitleName"
                .HeaderText = "Job Title"
                .Width = 0
            End With
            Dim tcPositionWEFrom As New DataGridTextBoxColumn
            With tcPositionWEFrom
                .MappingName = "PositionWEFrom"
                .HeaderText = "Eff. From"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            Dim tcPositionWETill As New DataGridTextBoxColumn
            With tcPositionWETill
                .MappingName = "PositionWETill"
                .HeaderText = "Eff. Till"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
            End With
            Dim tcJobDescription As New DataGridTextBoxColumn
            With tcJobDescription
                .MappingName = "JobDescription"
                .HeaderText = "Jobs Description"
                .Width = 0
            End With
            Dim tcOldPosition As New DataGridBoolColumn
            With tcOldPosition
                .MappingName = "OldPosition"
                .HeaderText = "Old"
                .Width = 0
            End With

            ' Widths are computed from the grid's Width at the moment ShowColumn is set, and they
            ' are not recomputed on resize. Example, FullList_Auto at Width 800: 800 - 57 - 340 =
            ' 403 left over, after the fixed 200 + 70 + 70. Emp No and Identity No get 403 * 0.2 ≈
            ' 81 each, and Department and Job Title get 403 * 0.3 ≈ 121 each.
            With tsHeader.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.FullList_Auto
                        tcFullName.Width = 200
                        tcEmployeeNo.Width = (Width - iRowHeaderWidth - 340) * 0.2
                        tcIdentityNo.Width = (Width - iRowHeaderWidth - 340) * 0.2
                        tcDepartmentName.Width = (Width - iRowHeaderWidth - 340) * 0.3
                        tcTitleName.Width = (Width - iRowHeaderWidth - 340) * 0.3
                        tcPositionWEFrom.Width = 70
                        tcPositionWETill.Width = 70

                    ' History uses 180 fixed pixels (70 + 70 + 40) and splits the rest evenly
                    ' between Department and Job Title.
                    Case eGridStyle.PositionHistory_Auto
                        tcDepartmentName.Width = (Width - iRowHeaderWidth - 180) * 0.5
                        tcTitleName.Width = (Width - iRowHeaderWidth - 180) * 0.5
                        tcPositionWEFrom.Width = 70
                        tcPositionWETill.Width = 70
                        tcOldPosition.Width = 40

                End Select

                ' The order of these Add calls defines the column indices that
                ' sbrTransferToVariable reads. Reordering them changes which values land in which
                ' public field.
                .Add(tcPositionID)
                .Add(tcEmployeeID)
                .Add(tcDepartmentID)
                .Add(tcTitleID)
                .Add(tcFullName)
                .Add(tcEmployeeNo)
                .Add(tcIdentityNo)
                .Add(tcDepartmentName)
                .Add(tcTitleName)
                .Add(tcPositionWEFrom)
                .Add(tcPositionWETill)
                .Add(tcJobDescription)
                .Add(tcOldPosition)

            End With
            TableStyles.Add(tsHeader)

        End Set
    End Property
#End Region

#End Region

#End Region

#Region " *** EVENT ***"
#End Region


End Class
