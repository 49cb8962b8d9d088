''' <summary>
''' Loads directory-add records into a grid from an XML file or a SQL Server view, filtered and
''' sorted by the Find and SortBy settings, and exposes the current row through public fields.
''' Callers set UseXML, PROGRAM_DIRECTORY, the Find properties and SortBy before calling
''' LoadDirectoryRecord, because the fill reads the stored fragments at that moment. Both sources
''' build one filter string from four fragments and one sort string. Both add an unchecked Delete
''' column and bind a new DataView over the resulting table. ShowColumn builds the table style that
''' sets which columns show and how wide they are. TransferToVariable copies the current row, by
''' column position, into the public fields.
''' </summary>
Public Class DirectoryRecordGrid

  Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Rows in the loaded table after the last fill. It is reset to 0 before each fill, so a
    ''' missing XML file or a failed Fill reports 0.
    ''' </summary>
    Private iRowCount As Int32
    ''' <summary>
    ''' Row index that the last TransferToVariable read; -1 when no grid row was current.
    ''' </summary>
    Private iRowIndex As Int32
    Private bUseXML As Boolean
    Private _PROGRAM_DIRECTORY As String
    ''' <summary>
    ''' Reads False only while LoadDirectoryRecord runs the fill, and True at every other time.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    Private sEagleControlString As String
  Private dvDirectoryRecord As New DataView
  Private dsDirectoryRecord As New DataSet
  ''' <summary>
  ''' Holds the whole XML file so that its filtered, sorted rows can be copied into
  ''' dsDirectoryRecord, which is the set the grid shows.
  ''' </summary>
  Private dsTempDataSet As New DataSet
  Private rwRow, rwTempRow As DataRow
  Private iIndex, iColumnCount As Int32
  ''' <summary>
  ''' Width set aside for the row header when ShowColumn shares out the grid width among the
  ''' columns.
  ''' </summary>
  Private iRowHeaderWidth As Integer = 57
  Private clDel As New DataColumn

  ''' <summary>
  ''' Filled from the current grid row by TransferToVariable. They hold zero, empty, False or
  ''' today's date when no row is read.
  ''' </summary>
  Public piWebID As Integer
  Public piDirectoryListID As Integer
  Public piDirectoryAddID As Integer
    Public pyDirectoryAddDate As Date
    Public psWebTitle As String
    Public psDirectoryName As String
    Public psDirectoryAddCategory As String
    Public ptDirectoryAddNote As String
  Public pbDirectoryListed As Boolean

  ''' <summary>
  ''' Filter fragments, joined in this order. The DirectoryAddID fragment opens the filter and has
  ''' no AND. Each of the others starts with AND or is empty; one never set is Nothing, which &amp;
  ''' joins as an empty string.
  ''' </summary>
  Private fsFindDirectoryAddID As String
  Private fsFindDirectoryListID As String
    Private fsFindWebID As String
    Private fsFindDirectoryListed As String
    ''' <summary>
    ''' Used as the SQL ORDER BY and also as the sort argument of DataTable.Select in the XML
    ''' branch.
    ''' </summary>
    Private osSortDirectoryRecord As String


  Private _SortBy As eSortOrder
  ''' <summary>
  ''' SortBy maps each value to a sort string. DirectoryAddDateID sorts by date, with DirectoryAddID
  ''' breaking ties.
  ''' </summary>
  Enum eSortOrder
    DirectoryAddDateID = 0
    DirectoryAddID = 1
    DirectoryAddID_DESC = 2
    DirectoryListed = 3
    DirectoryListed_DESC = 4
  End Enum
    ''' <summary>
    ''' None drops the DirectoryListed condition, while Yes and No match 1 and 0.
    ''' </summary>
    Enum eBoolean
        None = 0
        Yes = 1
        No = 2
    End Enum
    Enum eDesign
        No = 0
        Yes = 1
    End Enum

    Private GridStyle As String
  Private csColumn As String
  Private _ShowColumn As eGridStyle
  ''' <summary>
  ''' Layouts for ShowColumn. Each layout chooses which columns get a width; the rest stay at 0.
  ''' </summary>
  Enum eGridStyle As Integer
    AddList_Auto = 0
    ByDirectory_Auto = 1
    FullList_Auto = 2
    End Enum

    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

    ' keep the defaults in Find...
    '
    fsFindDirectoryAddID = " DirectoryAddID > 0 "
    ' With no Find or SortBy property set, these defaults select every record with a positive
    ' DirectoryAddID, in ascending DirectoryAddID order.
    osSortDirectoryRecord = " DirectoryAddID "

  End Sub 'New

    Public Sub LoadDirectoryRecord()
        ' The flag goes back to True after the fill. The XML branch has no Try, so an exception
        ' there skips that line and leaves the flag False.
        _NotLoadDataSet = False
        sbrFillDirectoryRecordGrid()
        _NotLoadDataSet = True
    End Sub
    Public Sub TransferToVariable()
        sbrTransferToVariable()
    End Sub
    Public ReadOnly Property RowCount() As Int32
        Get
            RowCount = iRowCount
        End Get
    End Property
    Public ReadOnly Property RowIndex() As Int32
        Get
            RowIndex = iRowIndex
        End Get
    End Property
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsDirectoryRecord
        End Get
    End Property
    Public WriteOnly Property UseXML() As Boolean
        Set(ByVal value As Boolean)
            bUseXML = value
        End Set
    End Property
    Public WriteOnly Property PROGRAM_DIRECTORY() As String
        Set(ByVal value As String)
            _PROGRAM_DIRECTORY = value
        End Set
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal value As eDesign)
            ' Any value other than eDesign.No sets bDesign to True.
            If value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds dsDirectoryRecord from the XML file or the database, then binds a new view.
    ''' Example: FindByWebID = 7 and FindByDirectoryListed = Yes, with the other defaults, give "
    ''' DirectoryAddID &gt; 0  AND WebID = 7 AND DirectoryListed = 1 ".
    ''' </summary>
    Private Sub sbrFillDirectoryRecordGrid()
    'open a connection using connection string
    
    Dim sSQL As String
      If bUseXML Then
            With dsDirectoryRecord
                .Clear()
                iRowCount = 0
                ' The dataset is emptied before this check, so when the file is missing no rows
                ' remain and RowCount is 0.
                If System.IO.File.Exists(_PROGRAM_DIRECTORY & "DirectoryRecord.xml") Then
                    ' The grid is unbound while its table is reset and refilled, then bound to the
                    ' new view at the end.
                    Me.DataSource = Nothing
                    ' Reset drops the table an earlier load left, as ReadSchema throws on a table that exists.
                    .Reset()
                    .ReadXml(_PROGRAM_DIRECTORY & "DirectoryRecord.xml", XmlReadMode.ReadSchema)
                    ' Deleting every row and accepting the deletions leaves only the schema, so
                    ' the filtered copy below starts from zero rows.
                    For Each rwRow In .Tables(0).Select() '' clear current xml file
                        rwRow.Delete()
                    Next
                    .Tables(0).AcceptChanges()
                    dsTempDataSet.Reset()
                    ' The file is read a second time into a separate set. Select can then filter
                    ' and sort the full data while rows go into the emptied table.
                    dsTempDataSet.ReadXml(_PROGRAM_DIRECTORY & "DirectoryRecord.xml", XmlReadMode.ReadSchema)
                    iColumnCount = dsTempDataSet.Tables(0).Columns.Count
                    ' Uses the same filter text as the SQL WHERE clause and returns rows in sort
                    ' order. Adding them in that order keeps it, since the DataView made below has
                    ' no sort of its own.
                    For Each rwTempRow In dsTempDataSet.Tables(0).Select(fsFindDirectoryAddID & fsFindDirectoryListID & fsFindWebID & fsFindDirectoryListed, osSortDirectoryRecord)
                        rwRow = .Tables(0).NewRow
                        For iIndex = 0 To iColumnCount - 1
                            ' Values are copied by position. Both tables come from the same file,
                            ' so their columns line up, and Delete is added only after the copy.
                            rwRow.Item(iIndex) = rwTempRow.Item(iIndex)
                        Next
                        .Tables(0).Rows.Add(rwRow)
                    Next
           
                    ' Marks the copied rows as unchanged, so the table starts with no pending
                    ' edits.
                    .Tables(0).AcceptChanges()
                    sbrInsertColumn()
                    iRowCount = .Tables(0).Rows.Count

                    dvDirectoryRecord = New DataView(.Tables(0))
                    Me.DataSource = dvDirectoryRecord
                End If
            End With
        Else
            ' An empty USER_ID uses Windows integrated security. LOCAL_ADMIN logs in as sa with
            ' SA_PASSWORD. Otherwise the stored user name and password are used.
            If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                                  ";DataBase =" & mdiBusinessSuite2.DATABASE & _
                                  ";Integrated Security=SSPI; Trusted_Connection=yes; "
            ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                                  "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                                  "; User ID=sa; Password=" & _
                                  mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                                  "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                                  "; User ID=" & mdiBusinessSuite2.USER_ID & _
                                  "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If


      Dim cnEagleControl As New SqlClient.SqlConnection(sEagleControlString)
      Dim ssqlAdapter As SqlClient.SqlDataAdapter   ' DataAdaptor object

      Try
      ' fsFindDirectoryAddID always holds a condition, from the constructor or its setter, so the
      ' text after WHERE is never empty.
      sSQL = "SELECT * FROM vDirectoryRecord WHERE " & fsFindDirectoryAddID & fsFindDirectoryListID & fsFindWebID & fsFindDirectoryListed & _
             " ORDER BY " & osSortDirectoryRecord

      ssqlAdapter = New SqlClient.SqlDataAdapter(sSQL, cnEagleControl)
        Me.DataSource = Nothing
        ' Fill adds rows to the existing dtDirectoryRecord table, so without Clear a reload would
        ' add to the old rows. The table itself, with its Delete column, stays from the first
        ' load.
        dsDirectoryRecord.Clear()
        iRowCount = 0
      ' The name dtDirectoryRecord matches the MappingName that ShowColumn gives the table style.
      ssqlAdapter.Fill(dsDirectoryRecord, "dtDirectoryRecord")

            sbrInsertColumn()

            iRowCount = dsDirectoryRecord.Tables("dtDirectoryRecord").Rows.Count
      dvDirectoryRecord = New DataView(dsDirectoryRecord.Tables("dtDirectoryRecord"))
      Me.DataSource = dvDirectoryRecord
    Catch ex As Exception
      ' If Fill fails, the message is shown and the grid stays unbound, with RowCount at 0.
      MsgBox(ex.Message)
    Finally
      ' Runs whether or not Fill succeeded. Closing a connection that is already closed raises no
      ' error.
      cnEagleControl.Close()
    End Try
        End If
  End Sub
    Private Sub sbrInsertColumn()
        ' Delete is appended last so it shifts no positional index, and it is added only once
        ' to each table. A column can belong to only one table, so each table a load makes gets a
        ' new clDel. Rows already loaded take its default value.
        If Not dsDirectoryRecord.Tables(0).Columns.Contains("Delete") Then ''check to see if the column name is exist or not
            clDel = New DataColumn
            With clDel
                .DataType = GetType(System.Boolean)
                .DefaultValue = 0
                .ColumnName = "Delete"
                .Caption = "Del"
            End With
            dsDirectoryRecord.Tables(0).Columns.Add(clDel)
        End If
    End Sub

    Private Sub sbrTransferToVariable()
        

        ' CurrentRowIndex is -1 when no row is current, and that case takes the reset branch
        ' below.
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then
            ' The positions line up with the order in which ShowColumn adds column styles: 0
            ' AddID, 1 ListID, 2 WebID, 3 Delete (not read), 4 WebTitle, 5 DirectoryName, 6
            ' Listed, 7 Date, 8 Category, 9 Note. Columns of width 0 still count.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                piDirectoryAddID = Me.Item(iRowIndex, 0)
                piDirectoryListID = Me.Item(iRowIndex, 1)
                piWebID = Me.Item(iRowIndex, 2)
                psWebTitle = Me.Item(iRowIndex, 4)
                psDirectoryName = Me.Item(iRowIndex, 5)
                pbDirectoryListed = Me.Item(iRowIndex, 6)
                ' Only the date has a null fallback, which is today's date.
                pyDirectoryAddDate = If(IsDBNull(Me.Item(iRowIndex, 7)), Today, Me.Item(iRowIndex, 7))
                psDirectoryAddCategory = Me.Item(iRowIndex, 8)
                ptDirectoryAddNote = Me.Item(iRowIndex, 9)
            Else
                ' A row whose first cell is null gets the same reset as having no current row.
                piDirectoryAddID = 0
                piDirectoryListID = 0
                piWebID = 0
                psWebTitle = ""
                psDirectoryName = ""
                pbDirectoryListed = False
                pyDirectoryAddDate = Today
                psDirectoryAddCategory = ""
                ptDirectoryAddNote = ""
            End If
        Else
            piDirectoryAddID = 0
            piDirectoryListID = 0
            piWebID = 0
            psWebTitle = ""
            psDirectoryName = ""
            pbDirectoryListed = False
            pyDirectoryAddDate = Today
            psDirectoryAddCategory = ""
            ptDirectoryAddNote = ""
        End If


    End Sub
    ''' <summary>
    ''' 0 matches every positive ID, -2 only ID 0, and -3 zero or above. Any other value matches
    ''' that exact ID; for example, 15 gives " DirectoryAddID = 15".
    ''' </summary>
    Public WriteOnly Property FindByDirectoryAddID() As Integer
    Set(ByVal Value As Integer)
      
      Select Case Value
        Case 0
          fsFindDirectoryAddID = " DirectoryAddID > 0 "
        Case -2
          fsFindDirectoryAddID = " DirectoryAddID = 0 "
        Case -3
          fsFindDirectoryAddID = " DirectoryAddID >= 0 "
        Case Else
          fsFindDirectoryAddID = " DirectoryAddID = " & Value
      End Select

    End Set
  End Property
  ''' <summary>
  ''' 0 drops the condition, -2 selects ID 0, and -3 selects IDs above 0. Other values match
  ''' exactly; for example, 4 gives " AND DirectoryListID = 4".
  ''' </summary>
  Public WriteOnly Property FindByDirectoryListID() As Integer
    Set(ByVal Value As Integer)
      
      Select Case Value
        Case 0
          fsFindDirectoryListID = ""
        Case -2
          fsFindDirectoryListID = " AND DirectoryListID =0 "
        Case -3
          fsFindDirectoryListID = " AND DirectoryListID >0 "
        Case Else
          fsFindDirectoryListID = " AND DirectoryListID = " & Value
      End Select

    End Set
  End Property
  ''' <summary>
  ''' Uses the same sentinel values as FindByDirectoryListID, applied to WebID.
  ''' </summary>
  Public WriteOnly Property FindByWebID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value
                Case 0
                    fsFindWebID = ""
                Case -2
                    fsFindWebID = " AND WebID =0 "
                Case -3
                    fsFindWebID = " AND WebID >0 "
                Case Else
                    fsFindWebID = " AND WebID = " & Value
            End Select

        End Set
    End Property
    Public WriteOnly Property FindByDirectoryListed() As eBoolean
        Set(ByVal Value As eBoolean)

            Select Case Value
                Case eBoolean.No
                    fsFindDirectoryListed = " AND DirectoryListed = 0 " 'false
                Case eBoolean.Yes
                    fsFindDirectoryListed = " AND DirectoryListed = 1 " 'true
                Case Else
                    fsFindDirectoryListed = ""
            End Select

        End Set
    End Property
    Public Property [SortBy]() As eSortOrder
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            ' A value outside these cases is still stored in _SortBy, but it leaves the previous
            ' sort string in place.
            Select Case Value
                Case eSortOrder.DirectoryAddDateID
                    osSortDirectoryRecord = " DirectoryAddDate, DirectoryAddID "
                Case eSortOrder.DirectoryAddID
                    osSortDirectoryRecord = " DirectoryAddID "
                Case eSortOrder.DirectoryAddID_DESC
                    osSortDirectoryRecord = " DirectoryAddID DESC "
                Case eSortOrder.DirectoryListed
                    osSortDirectoryRecord = " DirectoryListed "
                Case eSortOrder.DirectoryListed_DESC
                    osSortDirectoryRecord = " DirectoryListed DESC "
            End Select
        End Set
        Get
            SortBy = _SortBy
        End Get
    End Property
  Public Property [ShowColumn]() As eGridStyle
    Set(ByVal Value As eGridStyle)

            _ShowColumn = Value

      ' Clearing first means that setting the property again replaces the style instead of adding
      ' a second one for the same table.
      TableStyles.Clear()

      '------------------------------------
        Dim tsDirectoryRecord As New DataGridTableStyle
        With tsDirectoryRecord
            ' The style applies only to a table with this name. The SQL fill uses this name; in
            ' the XML branch the table name comes from the file's schema.
            .MappingName = "dtDirectoryRecord"


                .AlternatingBackColor = Color.WhiteSmoke
            '//-----  DirectoryAddID
            Dim sgcDirectoryAddID As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcDirectoryAddID
                            .MappingName = "DirectoryAddID"
              .HeaderText = "AddID"
              ' Every column starts at width 0, which hides it. The Select Case below widens the
              ' columns the chosen layout shows.
              .Width = 0
            End With
            '//-----  DirectoryListID
            Dim sgcDirectoryListID As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcDirectoryListID
                            .MappingName = "DirectoryListID"
              .HeaderText = "DirID"
              .Width = 0
              ' DirectoryListID, WebTitle and DirectoryName cannot be edited in the grid.
              .ReadOnly = True
            End With
            '//-----  WebID
            Dim sgcWebID As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcWebID
                            .MappingName = "WebID"
              .HeaderText = "WebID"
              .Width = 0
            End With
            '//-----  OrganizationID
            Dim sgcOrganizationID As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcOrganizationID
                            .MappingName = "OrganizationID"
              .HeaderText = "OrgID"
              .Width = 0
            End With
            '//-----  WebTitle
            Dim sgcWebTitle As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcWebTitle
                            .MappingName = "WebTitle"
              .HeaderText = "Title"
              .Width = 0
              .ReadOnly = True
            End With
            '//-----  DirectoryName
            Dim sgcDirectoryName As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcDirectoryName
                            .MappingName = "DirectoryName"
              .HeaderText = "Directory"
              .Width = 0
              .ReadOnly = True
            End With
            '//-----  DirectoryAddDate
            Dim sgcDirectoryAddDate As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcDirectoryAddDate
                            .MappingName = "DirectoryAddDate"
              .HeaderText = "Date"
              .Width = 0
            End With
            '//-----  DirectoryAddCategory
            Dim sgcDirectoryAddCategory As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcDirectoryAddCategory
                            .MappingName = "DirectoryAddCategory"
              .HeaderText = "Category"
              .Width = 0
            End With
            '//-----  DirectoryAddNote
            Dim sgcDirectoryAddNote As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With sgcDirectoryAddNote
                            .MappingName = "DirectoryAddNote"
                            .HeaderText = "Add Note"
                            .Width = 0
                        End With
                        '//-----  Directory Listed
                        Dim sgcDirectoryListed As DataGridBoolColumn = New DataGridBoolColumn
                        With sgcDirectoryListed
                            .MappingName = "DirectoryListed"
              .HeaderText = "List"
              .Width = 0
              ' Setting AllowNull to False keeps the checkbox to checked and unchecked, with no
              ' null state.
              .AllowNull = False
              .NullValue = False
                        End With

                        '//-----  Delete
                        Dim sgcDelete As DataGridBoolColumn = New DataGridBoolColumn
                        With sgcDelete
                            .MappingName = "Delete"
                            .HeaderText = "Del"
                            .Width = 0
                            .AllowNull = False
                            .NullValue = False
                        End With

                        ' Add column styles to the collection.
                        With .GridColumnStyles

                            ' Each layout gives Delete and DirectoryListed 30 and the date 70,
                            ' which is the 130 subtracted. What is left of Me.Width after the 57
                            ' row header is split by fractions that sum to 1. Example: Width 800
                            ' leaves 613, so AddList_Auto gives Category CInt(245.2) = 245 and
                            ' Note CInt(367.8) = 368. The widths come from the grid width at the
                            ' moment this property is set.
                            Select Case Value
                                Case eGridStyle.AddList_Auto
                                    sgcDelete.Width = 30
                                    sgcDirectoryListed.Width = 30
                                    sgcDirectoryAddDate.Width = 70
                                    sgcDirectoryAddCategory.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.4)
                                    sgcDirectoryAddNote.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.6)

                                Case eGridStyle.ByDirectory_Auto
                                    sgcDelete.Width = 30
                                    sgcWebTitle.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.4)
                                    sgcDirectoryListed.Width = 30
                                    sgcDirectoryAddDate.Width = 70
                                    sgcDirectoryAddCategory.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.35)
                                    sgcDirectoryAddNote.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.25)

                                Case eGridStyle.FullList_Auto
                                    sgcDelete.Width = 30
                                    sgcDirectoryName.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.35)
                                    sgcDirectoryListed.Width = 30
                                    sgcDirectoryAddDate.Width = 70
                                    sgcDirectoryAddCategory.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.35)
                                    sgcDirectoryAddNote.Width = CInt((Me.Width - iRowHeaderWidth - 130) * 0.3)

                            End Select

                            ' The Add order sets the display order, and it is the order that the
                            ' index reads in sbrTransferToVariable depend on.
                            .Add(sgcDirectoryAddID)
                            .Add(sgcDirectoryListID)
                            .Add(sgcWebID)
                            .Add(sgcDelete)
                            .Add(sgcWebTitle)
                            .Add(sgcDirectoryName)
                            .Add(sgcDirectoryListed)
                            .Add(sgcDirectoryAddDate)
                            .Add(sgcDirectoryAddCategory)
                            .Add(sgcDirectoryAddNote)

                        End With

                        TableStyles.Add(tsDirectoryRecord)
                    End With
            End Set
    Get
      ShowColumn = _ShowColumn
    End Get
  End Property

End Class
