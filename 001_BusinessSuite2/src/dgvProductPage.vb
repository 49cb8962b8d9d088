' Data-bound grid that shows one page of rows from the vProductPage view, filtered by organization
' and offer and sorted by item name and number. Callers set the FindBy filters, PageNo, MaxRecord
' and CellPosition, call InitiateColumn to build the bound columns, then call LoadDataGrid.
' LoadDataGrid fills dsProduct, restores the remembered cell and copies the current row's
' ProductPageID into piProductPageID. The loaders and the cell, key and scroll handlers share the
' bNotLoadDataSet flag. While it is False, position tracking and the ID copy are skipped, so the
' grid's own events during a rebind do not overwrite saved state.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports BusinessSuite2.mdiBusinessSuite2

Public Class dgvProductPage
#Region "Boilerplate Code"

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' One-based page number. Together with iMaxRecord it gives the first row offset that
    ''' sbrFillDataGrid asks the adapter for.
    ''' </summary>
    Dim iPageNo As Integer = 1
    ''' <summary>
    ''' Page size in rows. Zero loads every matching row and leaves piLastPage at its previous
    ''' value.
    ''' </summary>
    Dim iMaxRecord As Integer = 500
    Dim iRowCount As Integer 'ใช้นับจำนวน dataset
    Dim iViewCount As Integer 'ใช้การเก็บค่าเมื่อทำการ check filter
    ''' <summary>
    ''' True when the grid is idle. LoadDataGrid and InitiateColumn set it False while rebinding,
    ''' and RecordLastPosition, sbrTransferToVariable and RowValidating do nothing useful until it
    ''' is True again.
    ''' </summary>
    Dim bNotLoadDataSet As Boolean = True
    ''' <summary>
    ''' Rewritten to False at the start of every RowValidating, so it only reports the most recent
    ''' row check.
    ''' </summary>
    Dim bValidatingPassed As Boolean
    Dim bAvoidValidating As Boolean
    Dim bAutoNumber As Boolean
    Dim bQueryOnly As Boolean
    Dim eCellPosition As ePosition = ePosition.Same

    Dim fsFilter As String
    Dim selProduct As String
    Dim selItem As String
    Dim selItemName As String
    Dim selCategory As String
    Dim selUnit As String
    Dim dvProduct As New DataView
    Dim dsProduct As New DataSet
    Dim dsItem As New DataSet
    Dim dsItemName As New DataSet
    Dim dsCategory As New DataSet
    Dim dsUnit As New DataSet

    ''' <summary>
    ''' Copies the shared connection settings into clsEagle and seeds the default filter and sort. A
    ''' load before any FindBy call therefore shows only OrganizationID 0, ordered by ItemName then
    ''' ItemNo.
    ''' </summary>
    Public Sub New()

        ' บรรทัดนี้จำเป็นสำหรับ Windows Form Designer
        InitializeComponent()

        ' เพิ่มโค้ดใด ๆ หลังจาก InitializeComponent()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
        End With
        'กำหนดค่าให้ตัวแปร ตอนประกาศตัวแปรถ้ากำหนดค่าเองจะเสีย data table
        fsFindORGANIZATION_ID = " OrganizationID = 0 "
        osSort = " ItemName, ItemNo "
    End Sub
    ''' <summary>
    ''' The order matters. The flag is cleared so that the CurrentCellChanged events raised by
    ''' rebinding and by SetCellPosition do not save positions or IDs. The flag is restored before
    ''' TransferToVariable, because sbrTransferToVariable returns 0 while it is False.
    ''' </summary>
    Public Sub LoadDataGrid()
        bNotLoadDataSet = False
        sbrFillDataGrid()
        SetCellPosition()
        bNotLoadDataSet = True
        TransferToVariable()
    End Sub

    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub

    <Category("Parameter"), _
    Description("ID outside of this control.")> _
    Public Property PageNo() As Integer
        Get
            Return iPageNo
        End Get
        Set(ByVal value As Integer)
            iPageNo = value
        End Set
    End Property

    <Category("Parameter"), _
    Description("ID outside of this control.")> _
    Public Property MaxRecord() As Integer
        Get
            Return iMaxRecord
        End Get
        Set(ByVal value As Integer)
            iMaxRecord = value
        End Set
    End Property

    <Category("Return"), _
    Description("Total data at dataset.")> _
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property

    <Category("Return"), _
    Description("Total data view at dataset.")> _
    Public ReadOnly Property ViewCount() As Integer
        Get
            Return iViewCount
        End Get
    End Property

    <Category("Return")> _
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsProduct
        End Get
    End Property

    <Category("Return")> _
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return bNotLoadDataSet
        End Get
    End Property

    <Category("Return")> _
    Public ReadOnly Property ValidatingPassed() As Boolean
        Get
            Return bValidatingPassed
        End Get
    End Property

    <Category("Setting")> _
    Public Property AvoidValidating() As Boolean
        Get
            Return bAvoidValidating
        End Get
        Set(ByVal value As Boolean)
            bAvoidValidating = value
        End Set
    End Property

    <Category("Setting")> _
    Public Property AutoNumber() As Boolean
        Get
            Return bAutoNumber
        End Get
        Set(ByVal value As Boolean)
            bAutoNumber = value
        End Set
    End Property

    <Category("Setting")> _
    Public Property QueryOnly() As Boolean
        Get
            Return bQueryOnly
        End Get
        Set(ByVal value As Boolean)
            bQueryOnly = value
        End Set
    End Property

    Public WriteOnly Property CellPosition() As ePosition
        Set(ByVal value As ePosition)
            eCellPosition = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the SQL Server connection string from the shared settings. A blank USER_ID selects
    ''' Windows integrated security; otherwise a SQL login with the stored user and password is
    ''' used.
    ''' </summary>
    Private Function fxGetEagleString() As String
        If USER_ID = "" Then
            Return "Server=" & SERVER_NAME & ";DataBase =" & DATABASE & _
            ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            Return "Server=" & SERVER_NAME & "; DataBase =" & DATABASE & "; User ID=" & USER_ID & _
            "; Password=" & PASSWORD & "; "
        End If
    End Function

    ''' <summary>
    ''' Saved first-displayed cell and current cell. RecordLastPosition writes them, SetCellPosition
    ''' reads them after each load to put the view back where the user left it, and they are public
    ''' so callers can adjust them.
    ''' </summary>
    Public LastRowIndex As Integer
    Public LastColumnIndex As Integer
    Public LastFirstRowIndex As Integer
    Public LastFirstColumnIndex As Integer

    ''' <summary>
    ''' Written by GetLastPageNo on every fill: the total row count for the current filter and the
    ''' last page number for that count.
    ''' </summary>
    Public piTotalRecord As Integer
    Public piLastPage As Integer

    'ใช้กับ master
    Public piProductPageID As Integer
    Public piItemID As Integer
    Public piCategoryID As Integer
    Public piUnitID As Integer

    ''' <summary>
    ''' WHERE-clause fragments set by the FindBy properties. sbrFillDataGrid joins them in this
    ''' order, and every non-empty offer fragment starts with AND.
    ''' </summary>
    Dim fsFindORGANIZATION_ID As String
    Dim fsFindOfferID As String

    ''' <summary>
    ''' Where SetCellPosition puts the selection after a load: the first cell, the saved cell, or
    ''' the last row.
    ''' </summary>
    Enum ePosition As Integer
        Start
        Same
        Last
    End Enum

    Private mbrOkCancel As System.Windows.Forms.DialogResult
    Private mbrYesNo As System.Windows.Forms.DialogResult
    Private mbrYesNoCancel As System.Windows.Forms.DialogResult

    ''' <summary>
    ''' Loads one page of vProductPage into the dtProductPage table of dsProduct and binds a new
    ''' DataView over it. Errors are shown in a message box rather than raised, and the connection
    ''' is closed in every case.
    ''' </summary>
    Private Sub sbrFillDataGrid()

        Dim cn As New SqlConnection(fxGetEagleString)

        Try
            ' The joined filter is kept in fsFilter because 算資料數 reuses it to count rows for the
            ' pager.
            fsFilter = fsFindORGANIZATION_ID & fsFindOfferID

            selProduct = "SELECT * " &
                    "FROM vProductPage " &
                    "WHERE " & fsFilter & " AND ProductID >0 " &
                    "ORDER BY " & osSort

            Dim da As New SqlDataAdapter(selProduct, cn)
            ' Clearing first makes each page replace the previous one instead of adding to it.
            dsProduct.Clear()

            If iMaxRecord = 0 Then
                da.Fill(dsProduct, "dtProductPage")
            Else
                ' Paging by adapter offset: with PageNo 3 and MaxRecord 500 the fill skips 1000
                ' rows and keeps at most the next 500, so rows 1001 to 1500 of the ordered result.
                da.Fill(dsProduct, (iPageNo - 1) * iMaxRecord, iMaxRecord, "dtProductPage")
            End If
            iRowCount = dsProduct.Tables("dtProductPage").Rows.Count
            dvProduct = New DataView(dsProduct.Tables("dtProductPage"))
            ' No RowFilter is applied yet, so the view count equals the loaded row count.
            iViewCount = iRowCount
            ' Runs after fsFilter is set, because the count query reads it.
            GetLastPageNo()

            ' A saved row beyond the new row count is reset to zero. RecordLastPosition only acts
            ' when bNotLoadDataSet is True, so during LoadDataGrid this reset is skipped and
            ' SetCellPosition's own range checks apply instead.
            If LastRowIndex > iViewCount - 1 Then
                RecordLastPosition(True)
            End If
            DataSource = dvProduct

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Shows every loaded row again by clearing the view's RowFilter, recounts iViewCount and
    ''' rebinds the view.
    ''' </summary>
    Private Sub sbrViewProduct()
        With dvProduct
            .RowFilter = ""
            iViewCount = .Count
            If LastRowIndex > iViewCount - 1 Then
                RecordLastPosition(True)
            End If
            Me.DataSource = dvProduct
        End With
    End Sub

    ''' <summary>
    ''' Saves the first visible cell and the current cell into the Last* fields, or zeros them when
    ''' there is no current cell or bResetIndex is True. Nothing is saved while a load is in
    ''' progress.
    ''' </summary>
    Private Sub RecordLastPosition(Optional ByVal bResetIndex As Boolean = False)
        If bNotLoadDataSet = True Then
            If CurrentCell IsNot Nothing And bResetIndex = False Then
                LastFirstRowIndex = FirstDisplayedCell.RowIndex
                LastFirstColumnIndex = FirstDisplayedCell.ColumnIndex
                LastRowIndex = CurrentCell.RowIndex
                LastColumnIndex = CurrentCell.ColumnIndex
            Else
                LastFirstRowIndex = 0
                LastFirstColumnIndex = 0
                LastRowIndex = 0
                LastColumnIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies eCellPosition to the Last* fields, then scrolls to and selects the stored cells.
    ''' With 10 rows and Last, both row indexes become 9 while the column indexes stay as saved.
    ''' With no rows, Last falls back to all zeros. Same keeps the saved values untouched.
    ''' </summary>
    Sub SetCellPosition()
        Select Case eCellPosition
            Case ePosition.Start
                LastFirstRowIndex = 0
                LastFirstColumnIndex = 0
                LastRowIndex = 0
                LastColumnIndex = 0
            Case ePosition.Last
                If iViewCount > 0 Then
                    LastFirstRowIndex = iViewCount - 1
                    LastRowIndex = iViewCount - 1
                Else
                    LastFirstRowIndex = 0
                    LastFirstColumnIndex = 0
                    LastRowIndex = 0
                    LastColumnIndex = 0
                End If
        End Select

        ' A row index must be below the view count before it is used. A hidden stored column falls
        ' back to column 0, and any exception from setting the cell is swallowed so a bad position
        ' never stops the load.
        If iViewCount > LastFirstRowIndex Then
            Try
                If Me.Rows(LastFirstRowIndex).Cells(LastFirstColumnIndex).Visible Then
                    Me.FirstDisplayedCell = Me.Rows(LastFirstRowIndex).Cells(LastFirstColumnIndex)
                Else
                    Me.FirstDisplayedCell = Me.Rows(LastFirstRowIndex).Cells(0)
                End If
            Catch ex As Exception
            End Try
        End If

        'ตัว cell ที่คลิก
        If iViewCount > LastRowIndex Then
            Try
                If Me.Rows(LastRowIndex).Cells(LastColumnIndex).Visible Then
                    Me.CurrentCell = Me.Rows(LastRowIndex).Cells(LastColumnIndex)
                Else
                    Me.CurrentCell = Me.Rows(LastRowIndex).Cells(0)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Example: 1201 matching rows with MaxRecord 500 gives 1201 / 500 = 2.402, which rounds up to
    ''' 3 pages. MaxRecord 0 skips the division.
    ''' </summary>
    Sub GetLastPageNo()
        piTotalRecord = 算資料數()
        If iMaxRecord > 0 Then
            piLastPage = Math.Ceiling(piTotalRecord / iMaxRecord)
        End If
    End Sub

    ''' <summary>
    ''' Keeps piProductPageID in step with the selected row. It is 0 during a load, with no rows,
    ''' with no current cell, on the new-row placeholder, or when only one column exists, which is
    ''' before InitiateColumn has added the hidden ProductPageID column.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        'No Click cell จะต้อง = 0 เช่น ตอนเปิด
        If bNotLoadDataSet = True And iViewCount > 0 And CurrentCell IsNot Nothing Then
            'Fill cell จะไม่เป็น NULL ถ้ามีข้อมูล
            If CurrentCell.RowIndex >= 0 And Me.Rows(CurrentCell.RowIndex).IsNewRow = False And Me.ColumnCount > 1 Then
                ' Reads the hidden ProductPageID column of the current row and passes the value
                ' through clsNebula.翻無為零 before storing it.
                piProductPageID = clsNebula.翻無為零(Me.Item("ProductPageID", CurrentCell.RowIndex).Value)
            Else
                piProductPageID = 0
            End If
        Else 'No Click cell จะต้อง = 0 เช่น ตอนเปิด
            piProductPageID = 0
        End If
    End Sub

    ''' <summary>
    ''' Counts rows matching the filter last used by sbrFillDataGrid, so it is meaningful only after
    ''' a fill has set fsFilter. It also overwrites selProduct. It returns 0 when no row comes back
    ''' or when the query fails, after showing the error message.
    ''' </summary>
    Public Function 算資料數() As Integer
        Dim cn As New SqlConnection(fxGetEagleString)
        selProduct = "SELECT Count(ProductPageID) " &
                           "FROM vProductPage " &
                           "WHERE " & fsFilter
        Dim cm As SqlCommand = New SqlCommand(selProduct, cn)
        Try
            Dim rd As SqlDataReader
            cn.Open()
            rd = cm.ExecuteReader()
            If rd.Read() Then
                Return rd.GetInt32(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Translates a code into the organization fragment. Zero and positive values filter on
    ''' equality, -2 drops the fragment, -3 keeps OrganizationID above 0, -4 keeps 0 and above, and
    ''' other negatives fall back to equality. Takes effect on the next LoadDataGrid.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " OrganizationID = " & value
                Case -2 ' ลบ filter
                    fsFindORGANIZATION_ID = ""
                Case -3 ' มากกว่า 0
                    fsFindORGANIZATION_ID = " OrganizationID >0 "
                Case -4 ' มากกว่าเท่ากับ 0
                    fsFindORGANIZATION_ID = " OrganizationID >=0 "
                Case Else
                    fsFindORGANIZATION_ID = " OrganizationID = " & value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Unlike the organization filter, 0 here removes the offer condition. -2 selects OfferID 0, -3
    ''' selects OfferID above 0, and any other value is matched exactly.
    ''' </summary>
    Public WriteOnly Property FindByOfferID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0
                    fsFindOfferID = ""
                Case -2
                    fsFindOfferID = " AND OfferID =0"
                Case -3
                    fsFindOfferID = " AND OfferID >0"
                Case Else
                    fsFindOfferID = " AND OfferID = " & value
            End Select
        End Set
    End Property
#Region " Column "
#Region " Change Column Width When Resize Form "
    Dim iLastWidth As Integer
    Dim iSmallWidth As Integer = 300
    ''' <summary>
    ''' Remembers the last width and sizes the Item column to 5% of the grid width, for example 800
    ''' pixels gives 40, then reapplies DisplayColumn. Nothing happens when no Item column exists.
    ''' </summary>
    Private Sub Me_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.Columns.Item("Item") IsNot Nothing Then
            If iLastWidth > iSmallWidth And Me.Width <= iSmallWidth Or iLastWidth <= iSmallWidth And Me.Width > iSmallWidth Then
            End If
            iLastWidth = Me.Width


            Me.Columns.Item("Item").Width = Me.Width * 0.05

            DisplayColumn()
        End If
    End Sub
#End Region

    Private Sub Me_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        ' Only non-null, non-DBNull values reach the column lookup.
        If Not e.Value Is Nothing AndAlso Not IsDBNull(e.Value) Then

            Dim col As DataGridViewColumn = Me.Columns(e.ColumnIndex)
            Try
                Dim ColumnName = col.Name
            Catch ex As Exception

            End Try
            col = Nothing
        End If
    End Sub

    Private Sub Me_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
        With Me.CurrentRow
            Try
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End With
    End Sub

#End Region

#Region " Move & Resize Column or Row "
    ''' <summary>
    ''' User navigation is followed only when idle. This saves the new position and refreshes
    ''' piProductPageID, so callers can read the selected ID at any time.
    ''' </summary>
    Private Sub Me_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CurrentCellChanged
        If bNotLoadDataSet = True Then
            RecordLastPosition()
            sbrTransferToVariable()
        End If
    End Sub

    ''' <summary>
    ''' Every click saves the position first, so a later reload returns to the clicked cell.
    ''' </summary>
    Private Sub Me_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        RecordLastPosition()

        If e.ColumnIndex >= 0 Then
            If Not bQueryOnly Then
                If TypeOf (Me.CurrentCell) Is DataGridViewImageCell Then


                End If
            End If
        End If
    End Sub

    Private Sub Me_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        RecordLastPosition()

        If e.ColumnIndex >= 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Navigation keys save the position after the grid has already moved, because KeyUp fires once
    ''' the move is done.
    ''' </summary>
    Private Sub Me_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        With Me
            Select Case e.KeyCode
                Case Windows.Forms.Keys.PageDown, Windows.Forms.Keys.PageUp, Windows.Forms.Keys.Up, _
                        Windows.Forms.Keys.Down, Windows.Forms.Keys.Enter, _
                        Windows.Forms.Keys.Home, Windows.Forms.Keys.End
                    RecordLastPosition()
                Case Windows.Forms.Keys.Left
                    RecordLastPosition()

                ' On a read-only cell, Right or Tab sends a further Tab, or Shift+Tab when Shift
                ' is held, so focus keeps moving past cells that cannot be edited.
                Case Windows.Forms.Keys.Right, Windows.Forms.Keys.Tab
                    If .CurrentCell.ReadOnly Then
                        If e.KeyData = Keys.Shift + Keys.Tab Then
                            SendKeys.Send("+{Tab}")
                        Else
                            SendKeys.Send("{Tab}")
                        End If
                    End If
                    RecordLastPosition()


                Case Else
            End Select
        End With
    End Sub

    Private Sub Me_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Me.Scroll
        'กำหนดค่า แต่ไม่ให้ทำ change Cell position
        RecordLastPosition()

    End Sub

#End Region


    Private Sub Me_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim col As DataGridViewColumn = Me.Columns(CurrentCell.ColumnIndex)

        col = Nothing
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim col As DataGridViewColumn = Me.Columns(CurrentCell.ColumnIndex)

        col = Nothing
    End Sub

    Private Sub Me_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Me.DataError
        ' Context is a flags value, and this equality only matches when both PreferredSize and
        ' Formatting are set together. Any other data error still raises its exception.
        If e.Context = (DataGridViewDataErrorContexts.PreferredSize Or DataGridViewDataErrorContexts.Formatting) Then

            e.ThrowException = False
        End If

    End Sub

    Private Sub Me_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles Me.CellValidating

        If Me.IsCurrentCellDirty Then
            With clsNebula
                Dim str As String = Me.Columns(e.ColumnIndex).Name
            End With
        End If

    End Sub

    Private Sub Me_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellValidated
        If Me.IsCurrentRowDirty Then
            With clsNebula

            End With
        End If
    End Sub

    ''' <summary>
    ''' Passes only when the current row has edits, validation is not switched off through
    ''' AvoidValidating, and no load is running. Every other case leaves it False.
    ''' </summary>
    Private Sub Me_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles Me.RowValidating
        bValidatingPassed = False
        If Me.IsCurrentRowDirty And bAvoidValidating = False And bNotLoadDataSet = True Then
            With clsNebula
                bValidatingPassed = True
            End With
        End If
    End Sub

    Private _SortBy As eSortOrder
    Private _ShowColumn As eGridStyle

    ''' <summary>
    ''' Setting the order also rewrites osSort. Item is the only member, giving ItemName then
    ''' ItemNo, and the new order is used on the next fill.
    ''' </summary>
    <Category("Setting")> _
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal value As eSortOrder)
            _SortBy = value
            Select Case value
                Case eSortOrder.Item
                    osSort = " ItemName, ItemNo "
            End Select
        End Set
    End Property
    Enum eSortOrder As Integer

        Item
    End Enum

    <Category("Setting")> _
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal value As eGridStyle)
            _ShowColumn = value
        End Set
    End Property
    Enum eGridStyle As Integer
        Name
    End Enum

#Region "ใช้ในการ Design"
    ''' <summary>
    ''' Rebuilds the columns from scratch, with the flag cleared so that column and selection events
    ''' raised while rebuilding do not save positions or IDs. All four columns start hidden, and
    ''' DisplayColumn later reveals three of them.
    ''' </summary>
    Public Sub InitiateColumn()
        bNotLoadDataSet = False 'ใช้ป้องกันไม่ให้ update ตอน current field change

        Me.Columns.Clear()
        Me.AllowUserToOrderColumns = True

        Me.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        ' With auto generation off, only the columns added here are shown, even though the view
        ' selects every field of vProductPage.
        Me.AutoGenerateColumns = False

        Me.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        Me.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        '===== Default Column
        Me.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        Me.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Me.ReadOnly = False
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        '===== Product
        Dim dgvtxtProductPageID As New DataGridViewTextBoxColumn
        Dim dgvtxtItemName As New DataGridViewTextBoxColumn
        Dim dgvtxtItemNo As New DataGridViewTextBoxColumn


        With dgvtxtProductPageID
            .DataPropertyName = "ProductPageID"
            ' Kept hidden and read-only, but still bound, so sbrTransferToVariable can read the
            ' row's ID from it.
            .HeaderText = "PpgID"
            .Name = .DataPropertyName
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Visible = False
            .ReadOnly = True
        End With

        With dgvtxtItemName
            .DataPropertyName = "ItemName"
            .HeaderText = "Item Name"
            .Name = .DataPropertyName
            .Visible = False
            .ReadOnly = True
        End With

        With dgvtxtItemNo
            .DataPropertyName = "ItemNo"
            .HeaderText = "Item No"
            .Name = .DataPropertyName
            .Visible = False
            .ReadOnly = True
        End With

        Dim cbShowProduct As New DataGridViewCellStyle
        With cbShowProduct
            .BackColor = SystemColors.Window
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            ' A DBNull ShowProduct value is drawn as an unchecked box.
            .NullValue = False
        End With

        Dim cbIMCheck As New DataGridViewCheckBoxColumn
        With cbIMCheck
            .DataPropertyName = "ShowProduct"
            .HeaderText = "Show"
            .Name = .DataPropertyName
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle = cbShowProduct
            .Visible = False
            .Width = 40
        End With

        With Me.Columns
            .Add(dgvtxtItemName)
            .Add(dgvtxtItemNo)
            .Add(cbIMCheck)
            .Add(dgvtxtProductPageID)
        End With
        ' The flag is restored before positioning, so the CurrentCellChanged raised by
        ' SetCellPosition records the position. The ID is then refreshed.
        bNotLoadDataSet = True
        SetCellPosition()
        sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' First moves the selection to column 0 of the current row, then makes the item name, item
    ''' number and Show columns visible. ProductPageID stays hidden.
    ''' </summary>
    Public Sub DisplayColumn()
        If CurrentRow IsNot Nothing Then
            Me.CurrentCell = Me.Rows(CurrentRow.Index).Cells(0)
        End If

        '===== Product
        Me.Columns("ItemName").Visible = True
        Me.Columns("ItemNo").Visible = True
        Me.Columns("ShowProduct").Visible = True

    End Sub
#End Region

    Dim aData() As String
    Dim sData As String
    Dim aSplitter() As Char
    Dim IsHandleAdded As Boolean
    Dim iItemID As Integer
    Dim sItem As String
    Dim fsFindItem As String
    Dim rwRow As DataRow

    ''' <summary>
    ''' ORDER BY text appended by sbrFillDataGrid. It is set in the constructor and by SortBy, not
    ''' at declaration.
    ''' </summary>
    Dim osSort As String

End Class
