' Loads software-record rows into a Windows Forms DataGrid, either from SoftwareRecord.xml in the
' program directory or from the SQL Server view vSoftwareRecord, and binds them through a
' DataView. Callers set UseXML, PROGRAM_DIRECTORY, the FindBy* filters and SortBy, then call
' LoadSoftwareRecord; these settings are only read during that load. ShowColumn builds the column
' layout, and TransferToVariable copies the current row into the public fields by column position
' in that layout. ViewBySoftwareVersion narrows the bound view on the client side at once, with no
' reload.
Imports RalleTro.Grid.DataGridTableStyleTextBoxColumn
Imports RalleTro.Grid.DataGridTableStyleBoolColumn

Imports System.Data.SqlClient


Public Class SoftwareRecordGrid

    ''' <summary>
    ''' A new instance is made with each grid. Only its server, database and credential members are
    ''' read, when the SQL connection string is built.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2

    Private iRowCount As Integer
    Private iRowIndex As Integer
    Private bUseXML As Boolean
    Private _PROGRAM_DIRECTORY As String
    ''' <summary>
    ''' False only while LoadSoftwareRecord runs the fill, so NotLoadDataSet tells other code
    ''' whether a load is in progress.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean
    Private sEagleControlString As String

    Private dvSoftwareRecord As New DataView
    Private dsSoftwareRecord As New DataSet
    Private dsTempDataSet As New DataSet
    Private rwRow As DataRow
    Private rwTempRow As DataRow
    Private iIndex, iColumnCount As Integer
    ''' <summary>
    ''' Subtracted from the grid width, along with the fixed columns, before the proportional
    ''' columns share what is left.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57
    Private clDel As New DataColumn

    ''' <summary>
    ''' The public fields are written only by TransferToVariable, from the grid's current row.
    ''' </summary>
    Public piSoftwareID As Integer
    Public piSoftwareSiteID As Integer
    Public piSoftwareAddID As Integer

    Public pySoftwareAddDate As DateTime
    Public psSoftwareSiteName As String
    Public psSoftwareName As String
    Public psSoftwareVersion As String

    Public psSoftwareAddCategory As String
    Public ptSoftwareAddNote As String
    Public pbSoftwareListed As Boolean

    ''' <summary>
    ''' These are WHERE fragments joined in the order AddID, SiteID, SoftwareID, Listed. Only the
    ''' AddID part has no leading AND, so it must always hold a condition. The others are empty or
    ''' start with AND, and a field never set joins as an empty string.
    ''' </summary>
    Private fsFindSoftwareAddID As String
    Private fsFindSoftwareSiteID As String
    Private fsFindSoftwareID As String
    Private fsFindSoftwareListed As String
    ''' <summary>
    ''' Applied as the DataView RowFilter, not in the query.
    ''' </summary>
    Private vsFilterSoftwareVersion As String
    ''' <summary>
    ''' Used as ORDER BY on the server and as the sort argument of DataTable.Select for XML.
    ''' </summary>
    Private osSortSoftwareRecord As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' This default keeps the WHERE clause from being empty before any FindBySoftwareAddID
        ' call.
        fsFindSoftwareAddID = " SoftwareAddID > 0 "
        osSortSoftwareRecord = " SoftwareAddID "
    End Sub

    Public Sub LoadSoftwareRecord()
        _NotLoadDataSet = False
        Call sbrFillSoftwareRecordGrid()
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

    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsSoftwareRecord
        End Get
    End Property

    Public WriteOnly Property UseXML() As Boolean
        Set(ByVal Value As Boolean)
            bUseXML = Value
        End Set
    End Property

    Public WriteOnly Property PROGRAM_DIRECTORY() As String
        Set(ByVal Value As String)
            _PROGRAM_DIRECTORY = Value
        End Set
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

    Private Sub sbrFillSoftwareRecordGrid()
        ' If the file is missing, the dataset is emptied and RowCount is 0, while DataSource
        ' keeps its previous value.
        If bUseXML Then
            With dsSoftwareRecord
                .Clear()
                iRowCount = 0

                If System.IO.File.Exists(_PROGRAM_DIRECTORY & "SoftwareRecord.xml") Then
                    Me.DataSource = Nothing
                    ' Reset drops the table an earlier load left, as ReadSchema throws on a table that exists.
                    .Reset()
                    .ReadXml(_PROGRAM_DIRECTORY & "SoftwareRecord.xml", XmlReadMode.ReadSchema)

                    ' Deleting every row and then accepting the changes leaves the table holding
                    ' only the schema read from the file.
                    For Each rwRow In .Tables(0).Select
                        rwRow.Delete()
                    Next

                    .Tables(0).AcceptChanges()

                    dsTempDataSet.Reset()

                    ' The file is read a second time so that Select can apply the same filter and
                    ' sort. DataColumn expressions share =, >, >= and AND with SQL, so one set of
                    ' fragments serves both paths.
                    dsTempDataSet.ReadXml(_PROGRAM_DIRECTORY & "SoftwareRecord.xml", XmlReadMode.ReadSchema)
                    iColumnCount = dsTempDataSet.Tables(0).Columns.Count

                    For Each rwTempRow In dsTempDataSet.Tables(0).Select(fsFindSoftwareAddID & fsFindSoftwareSiteID & fsFindSoftwareID & fsFindSoftwareListed, osSortSoftwareRecord)
                        rwRow = .Tables(0).NewRow
                        With Me
                            ' Values are copied by position. Both tables come from the same file,
                            ' so their columns line up. The loop counter is the class field
                            ' iIndex, reached through With Me.
                            For .iIndex = 0 To iColumnCount - 1
                                rwRow(.iIndex) = rwTempRow(.iIndex)
                            Next
                        End With
                        .Tables(0).Rows.Add(rwRow)
                    Next

                    ' After this, the copied rows count as unchanged rather than added.
                    .Tables(0).AcceptChanges()

                    sbrInsertColumn()

                    iRowCount = .Tables(0).Rows.Count

                    ' The table style from ShowColumn maps "dtSoftwareRecord". It therefore
                    ' applies to this table only when the file's schema gives the table that name.
                    dvSoftwareRecord = New DataView(.Tables(0))
                    Me.DataSource = dvSoftwareRecord
                End If
            End With
        Else
            ' An empty USER_ID selects Windows integrated security. LOCAL_ADMIN selects the sa
            ' account with SA_PASSWORD, and otherwise the stored user name and password are used.
            If MDI.USER_ID = "" Then
                sEagleControlString = "Server=" & MDI.SERVER_NAME & ";DataBase =" & MDI.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
            ElseIf MDI.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & MDI.SERVER_NAME & "; DataBase =" & MDI.DATABASE & "; User ID=sa; Password=" & MDI.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & MDI.SERVER_NAME & "; DataBase =" & MDI.DATABASE & "; User ID=" & MDI.USER_ID & "; Password=" & MDI.PASSWORD & "; "
            End If

            Dim oEagleControlConnection As New SqlConnection(sEagleControlString)
            Dim sSQLEagleControl As String
            Dim oAdapterEagleControl As SqlDataAdapter

            Try
                ' Example: after FindBySoftwareSiteID = 5 with the other defaults, this gives
                ' "SELECT * FROM vSoftwareRecord WHERE  SoftwareAddID > 0  AND SoftwareSiteID = 5
                ' ORDER BY  SoftwareAddID ".
                sSQLEagleControl = "SELECT * FROM vSoftwareRecord WHERE " & fsFindSoftwareAddID & fsFindSoftwareSiteID & fsFindSoftwareID & fsFindSoftwareListed & " ORDER BY " & osSortSoftwareRecord

                oAdapterEagleControl = New SqlDataAdapter(sSQLEagleControl, oEagleControlConnection)

                ' Unbinding comes first, so the grid does not react to the clear and refill. If
                ' anything below throws, the grid stays unbound and RowCount stays 0.
                Me.DataSource = Nothing
                ' Clear keeps the dtSoftwareRecord table and its columns, including Delete from an
                ' earlier load. Fill then adds its rows to that same table.
                dsSoftwareRecord.Clear()
                iRowCount = 0
                oAdapterEagleControl.Fill(dsSoftwareRecord, "dtSoftwareRecord")

                sbrInsertColumn()

                iRowCount = dsSoftwareRecord.Tables("dtSoftwareRecord").Rows.Count

                dvSoftwareRecord = New DataView(dsSoftwareRecord.Tables("dtSoftwareRecord"))
                Me.DataSource = dvSoftwareRecord
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Fill opens and closes a closed connection by itself; this Close also covers a
                ' failure while the adapter is built.
                oEagleControlConnection.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Adds an unbound Boolean "Delete" column after the data is in, so neither Fill nor the
    ''' positional copy has to supply it.
    ''' </summary>
    Private Sub sbrInsertColumn()
        With dsSoftwareRecord
            ' The column is added only once to each table. A column stays attached to the table it
            ' first joined, so each table a load makes gets a new clDel.
            If Not .Tables(0).Columns.Contains("Delete") Then
                clDel = New DataColumn
                With clDel
                    .DataType = System.Type.GetType("System.Boolean")
                    .DefaultValue = 0
                    .ColumnName = "Delete"
                    .Caption = "Del"
                End With
                .Tables(0).Columns.Add(clDel)
            End If
        End With
    End Sub

    Private Sub sbrTransferToVariable()
        Try
            ' CurrentRowIndex is -1 when the grid has no current row, which falls through to the
            ' defaults below.
            iRowIndex = Me.CurrentRowIndex
            If iRowIndex >= 0 Then
                If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                    With Me
                        ' All three grid styles add the same columns in the same order, so the
                        ' single branch serves every style.
                        Select Case ._ShowColumn
                            Case Else
                                ' Indexes follow the column-style order built in ShowColumn: 0
                                ' AddID, 1 SiteID, 2 SoftwareID, 3 Delete (skipped), then 4 site
                                ' name through 10 note.
                                piSoftwareAddID = .Item(iRowIndex, 0)
                                piSoftwareSiteID = .Item(iRowIndex, 1)
                                piSoftwareID = .Item(iRowIndex, 2)

                                psSoftwareSiteName = .Item(iRowIndex, 4)
                                psSoftwareName = .Item(iRowIndex, 5)
                                psSoftwareVersion = .Item(iRowIndex, 6)

                                pbSoftwareListed = .Item(iRowIndex, 7)
                                ' Only the date has a null fallback. A DBNull in any other column
                                ' read here fails its conversion and goes to the Catch, keeping
                                ' the fields already assigned.
                                pySoftwareAddDate = If(IsDBNull(.Item(iRowIndex, 8)), Today, .Item(iRowIndex, 8))
                                psSoftwareAddCategory = .Item(iRowIndex, 9)
                                ptSoftwareAddNote = .Item(iRowIndex, 10)
                        End Select
                    End With
                Else
                    ' A null AddID in the current row gives the same defaults as having no current
                    ' row.
                    piSoftwareAddID = 0
                    piSoftwareSiteID = 0
                    piSoftwareID = 0

                    psSoftwareSiteName = ""
                    psSoftwareName = ""
                    psSoftwareVersion = ""

                    pbSoftwareListed = False
                    pySoftwareAddDate = Today
                    psSoftwareAddCategory = ""
                    ptSoftwareAddNote = ""
                End If
            Else
                piSoftwareAddID = 0
                piSoftwareSiteID = 0
                piSoftwareID = 0

                psSoftwareSiteName = ""
                psSoftwareName = ""
                psSoftwareVersion = ""

                pbSoftwareListed = False
                pySoftwareAddDate = Today
                psSoftwareAddCategory = ""
                ptSoftwareAddNote = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "iRowIndex - " & iRowIndex.ToString)
        End Try
    End Sub

    Private Sub sbrViewSoftwareRecord()
        ' Rebinding is skipped when the filter is unchanged and this view is already bound.
        If dvSoftwareRecord.RowFilter = vsFilterSoftwareVersion AndAlso Me.DataSource Is dvSoftwareRecord Then Exit Sub
        ' The grid is unbound while the filter changes and then rebound to the filtered view.
        Me.DataSource = Nothing
        dvSoftwareRecord.RowFilter = vsFilterSoftwareVersion
        Me.DataSource = dvSoftwareRecord
    End Sub

    Public WriteOnly Property FindBySoftwareAddID() As Integer
        Set(ByVal Value As Integer)
            ' Takes effect at the next LoadSoftwareRecord. 0 means every positive ID, -2 only 0,
            ' -3 zero or more, and any other value an exact match, e.g. 17 gives " SoftwareAddID =
            ' 17 ".
            Select Case Value
                Case 0
                    fsFindSoftwareAddID = " SoftwareAddID > 0 "
                Case -2
                    fsFindSoftwareAddID = " SoftwareAddID = 0 "
                Case -3
                    fsFindSoftwareAddID = " SoftwareAddID >= 0 "
                Case Else
                    fsFindSoftwareAddID = " SoftwareAddID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindBySoftwareSiteID() As Integer
        Set(ByVal Value As Integer)
            ' 0 drops the condition, -2 keeps only site 0, -3 any positive site, and any other
            ' value an exact site. It applies at the next load.
            Select Case Value
                Case 0
                    fsFindSoftwareSiteID = ""
                Case -2
                    fsFindSoftwareSiteID = " AND SoftwareSiteID =0 "
                Case -3
                    fsFindSoftwareSiteID = " AND SoftwareSiteID >0 "
                Case Else
                    fsFindSoftwareSiteID = " AND SoftwareSiteID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindBySoftwareID() As Integer
        Set(ByVal Value As Integer)
            ' Same codes as the site filter, applied to SoftwareID at the next load.
            Select Case Value
                Case 0
                    fsFindSoftwareID = ""
                Case -2
                    fsFindSoftwareID = " AND SoftwareID =0 "
                Case -3
                    fsFindSoftwareID = " AND SoftwareID >0 "
                Case Else
                    fsFindSoftwareID = " AND SoftwareID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindBySoftwareListed() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None, the enum's default, adds no condition. Yes and No match the stored 1 and 0.
            Select Case Value
                Case eBoolean.No
                    fsFindSoftwareListed = " AND SoftwareListed = 0 "
                Case eBoolean.Yes
                    fsFindSoftwareListed = " AND SoftwareListed = 1 "
                Case Else
                    fsFindSoftwareListed = ""
            End Select
        End Set
    End Property

    Public WriteOnly Property ViewBySoftwareVersion() As String
        Set(ByVal Value As String)
            ' Matches the text anywhere in the version, e.g. "2" keeps "12.0" and "2.1". Each load
            ' binds a new DataView with no filter, so the filter must be set again after
            ' reloading.
            If Value <> "" Then
                vsFilterSoftwareVersion = " SoftwareVersion LIKE '%" & Value & "%' "
            Else
                vsFilterSoftwareVersion = ""
            End If

            sbrViewSoftwareRecord()
        End Set
    End Property

    Private _SortBy As eSortOrder

    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value

            ' Only changes the order string. Rows already loaded keep their order until the next
            ' load.
            Select Case Value
                Case eSortOrder.SoftwareAddDateID
                    osSortSoftwareRecord = " SoftwareAddDate, SoftwareAddID "
                Case eSortOrder.SoftwareAddID
                    osSortSoftwareRecord = " SoftwareAddID "
                Case eSortOrder.SoftwareAddID_DESC
                    osSortSoftwareRecord = " SoftwareAddID DESC "
                Case eSortOrder.SoftwareListed
                    osSortSoftwareRecord = " SoftwareListed "
                Case eSortOrder.SoftwareListed_DESC
                    osSortSoftwareRecord = " SoftwareListed DESC "
            End Select
        End Set
    End Property

    Private GridStyle As String
    Private csColumn As String


    Private _ShowColumn As eGridStyle

    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value

            ' The grid is rebuilt with exactly one table style, mapped to the table name used by
            ' the SQL path.
            Me.TableStyles.Clear()

            Dim gridTableStyle As New DataGridTableStyle
            Dim txtcolSoftwareRecordAddID As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordCat As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordDate As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordFullName As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordName As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordNote As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordDirectoryID As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordOrgID As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordSoftwareID As New DataGridTextBoxColumn
            Dim txtcolSoftwareRecordVer As New DataGridTextBoxColumn
            Dim boolcolDel As New DataGridBoolColumn
            Dim boolcolSoftwareRecordListed As New DataGridBoolColumn

            With gridTableStyle
                .MappingName = "dtSoftwareRecord"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            ' Every column starts at width 0, which hides it. The chosen layout below gives widths
            ' only to the columns it shows, so IDs stay hidden in every style.
            With txtcolSoftwareRecordAddID
                .MappingName = "SoftwareAddID"
                .HeaderText = "AddID"
                .Width = 0
            End With

            With txtcolSoftwareRecordDirectoryID
                .MappingName = "SoftwareSiteID"
                .HeaderText = "DirID"
                .Width = 0
                .ReadOnly = True
            End With

            With txtcolSoftwareRecordSoftwareID
                .MappingName = "SoftwareID"
                .HeaderText = "SoftwareID"
                .Width = 0
            End With

            With txtcolSoftwareRecordOrgID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            With txtcolSoftwareRecordFullName
                .MappingName = "SoftwareSiteName"
                .HeaderText = "Software Site"
                .Width = 0
                .ReadOnly = True
            End With

            With txtcolSoftwareRecordName
                .MappingName = "SoftwareName"
                .HeaderText = "Software"
                .Width = 0
                .ReadOnly = True
            End With

            With txtcolSoftwareRecordVer
                .MappingName = "SoftwareVersion"
                .HeaderText = "Ver"
                .Width = 0
            End With

            With txtcolSoftwareRecordDate
                .MappingName = "SoftwareAddDate"
                .HeaderText = "Date"
                .Width = 0
            End With

            With txtcolSoftwareRecordCat
                .MappingName = "SoftwareAddCategory"
                .HeaderText = "Category"
                .Width = 0
            End With

            With txtcolSoftwareRecordNote
                .MappingName = "SoftwareAddNote"
                .HeaderText = "Add Note"
                .Width = 0
            End With

            ' With nulls disallowed and shown as False, the check box has only two states.
            With boolcolSoftwareRecordListed
                .MappingName = "SoftwareListed"
                .HeaderText = "List"
                .Width = 0
                .AllowNull = False
                .NullValue = False
            End With

            With boolcolDel
                .MappingName = "Delete"
                .HeaderText = "Del"
                .Width = 0
                .AllowNull = False
                .NullValue = False
            End With

            With gridTableStyle.GridColumnStyles
                Select Case Value
                    Case eGridStyle.AddList_Auto
                        boolcolDel.Width = 30
                        txtcolSoftwareRecordVer.Width = 40
                        txtcolSoftwareRecordDate.Width = 65
                        ' The 165 subtracted is the fixed widths 30+40+65+30. For a grid 600 wide,
                        ' 600-57-165 = 378 remains, so Category gets 151 and Note gets 227 after
                        ' conversion to Integer. Widths use the grid width at the moment the
                        ' property is set.
                        txtcolSoftwareRecordCat.Width = (Me.Width - iRowHeaderWidth - 165) * 0.4
                        txtcolSoftwareRecordNote.Width = (Me.Width - iRowHeaderWidth - 165) * 0.6
                        boolcolSoftwareRecordListed.Width = 30

                    Case eGridStyle.BySite_Auto
                        boolcolDel.Width = 30
                        ' The three shares 0.3, 0.45 and 0.25 add up to the whole remaining width.
                        txtcolSoftwareRecordName.Width = (Me.Width - iRowHeaderWidth - 165) * 0.3
                        txtcolSoftwareRecordVer.Width = 40
                        txtcolSoftwareRecordDate.Width = 65
                        txtcolSoftwareRecordCat.Width = (Me.Width - iRowHeaderWidth - 165) * 0.45
                        txtcolSoftwareRecordNote.Width = (Me.Width - iRowHeaderWidth - 165) * 0.25
                        boolcolSoftwareRecordListed.Width = 30

                    Case eGridStyle.FullList_Auto
                        boolcolDel.Width = 30
                        ' In the full list the site name takes the 0.3 share that the software
                        ' name takes in the by-site layout.
                        txtcolSoftwareRecordFullName.Width = (Me.Width - iRowHeaderWidth - 165) * 0.3
                        txtcolSoftwareRecordVer.Width = 40
                        txtcolSoftwareRecordDate.Width = 65
                        txtcolSoftwareRecordCat.Width = (Me.Width - iRowHeaderWidth - 165) * 0.4
                        txtcolSoftwareRecordNote.Width = (Me.Width - iRowHeaderWidth - 165) * 0.3
                        boolcolSoftwareRecordListed.Width = 30

                End Select

                ' This order defines the column indexes used by sbrTransferToVariable; reordering
                ' it changes which values land in which public fields.
                .Add(txtcolSoftwareRecordAddID)
                .Add(txtcolSoftwareRecordDirectoryID)
                .Add(txtcolSoftwareRecordSoftwareID)
                .Add(boolcolDel)
                .Add(txtcolSoftwareRecordFullName)
                .Add(txtcolSoftwareRecordName)
                .Add(txtcolSoftwareRecordVer)
                .Add(boolcolSoftwareRecordListed)
                .Add(txtcolSoftwareRecordDate)
                .Add(txtcolSoftwareRecordCat)
                .Add(txtcolSoftwareRecordNote)
            End With

            Me.TableStyles.Add(gridTableStyle)

        End Set
    End Property

    ''' <summary>
    ''' None is value 0, so FindBySoftwareListed treats an unset or default value as no filter.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    Public Enum eGridStyle
        AddList_Auto
        BySite_Auto
        FullList_Auto
    End Enum

    Public Enum eSortOrder
        SoftwareAddDateID
        SoftwareAddID
        SoftwareAddID_DESC
        SoftwareListed
        SoftwareListed_DESC
    End Enum
End Class
