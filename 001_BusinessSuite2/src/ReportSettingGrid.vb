''' <summary>
''' Shows rows from the vReport_PrintSetting view in this grid and lets callers filter, sort and lay
''' them out. Callers set the FindBy properties and SortBy, then call LoadReportSetting; this builds
''' one SELECT from the stored fragments, fills dsPrintSetting and binds a fresh DataView to
''' DataSource. The ViewBy properties then narrow the loaded rows in memory through the view's
''' RowFilter, with no new query. ShowColumn builds the column layout, and TransferToVariable copies
''' the current row into the public fields by column position. That position order is the order in
''' which ShowColumn adds its columns, so the two must be changed together.
''' </summary>
Public Class ReportSettingGrid

    Friend MDI As New mdiBusinessSuite2
    Private iRowCount As Integer
    Private iRowIndex As Integer

    ''' <summary>
    ''' Reads False only while LoadReportSetting is filling the grid, so other code can tell through
    ''' NotLoadDataSet that a load is under way.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean
    Private sEagleControlString As String

    ''' <summary>
    ''' Rebuilt on every fill, so any RowFilter set earlier through ViewByObjectType or
    ''' ViewByReportObject is dropped until one of those setters runs again.
    ''' </summary>
    Private dvPrintSetting As New DataView
    Private dsPrintSetting As New DataSet
    ''' <summary>
    ''' Pixels taken off the control width before the ShowColumn layouts share out the rest among
    ''' the visible columns.
    ''' </summary>
    Dim iRowHeaderWidth As Integer = 57
    ''' <summary>
    ''' The public fields from here to pbBackPage are set only by TransferToVariable, from the
    ''' current row or from its empty-row defaults.
    ''' </summary>
    Public piReportObjectID As Integer
    Public piReportID As Integer
    Public piDocumentID As Integer
    Public piFontSize As Integer
    Public piDecimalPlace As Integer
    Public piFontStyleCode As Integer
    Public pdmmLeft As Decimal
    Public pdmmTop As Decimal
    Public pdmmWidth As Decimal
    Public pdmmHeight As Decimal
    Public pdInchLeft As Decimal
    Public pdInchTop As Decimal
    Public pdInchWidth As Decimal
    Public pdInchHeight As Decimal
    Public psReportName As String
    Public psDocumentName As String
    Public psReportObject As String
    Public psReportObjectName As String
    Public psFontName As String
    Public psFontColor As String
    Public psAlignment As String
    Public psObjectType As String
    Public pgDocumentImageFront() As Byte
    Public pgDocumentImageBack() As Byte
    Public pbShowReport As Boolean
    Public pbShowObject As Boolean
    Public pbBackPage As Boolean

    ''' <summary>
    ''' WHERE fragments joined in the order they are declared. fsFindReportID always holds a bare
    ''' condition; each of the others is empty or starts with AND.
    ''' </summary>
    Private fsFindReportID As String
    Private fsFindDocumentID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindReportObject As String
    Private fsFindObjectType As String
    Private fsFindShowObject As String
    Private fsFindBackPage As String
    Private fsFindShowReport As String
    Private fsFindShowNebula As String

    Private fsReportObjectValue As String
    Private fsObjectTypeValue As String

    ''' <summary>
    ''' In-memory RowFilter parts. The object type part is never empty, so the report object part,
    ''' which starts with AND, always has a left side.
    ''' </summary>
    Private vsFilterObjectType As String
    Private vsFilterReportObject As String

    ''' <summary>
    ''' ORDER BY text for the next fill, set by SortBy.
    ''' </summary>
    Private osSortReportSetting As String
    '<<<<<<<<<<<<<<<<<<<<<<<<  GRID STYLE  >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    Private GridStyle As String
    Private csColumn As String
    '<<<<<<<<<<<<<<<<<<<<<<<<  SORT BY  >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

    Private _SortBy As eSortOrder
    Private _ShowColumn As eGridStyle

    Public Enum eDesign
        No
        Yes
    End Enum

    Public Enum eShowObject
        All
        FreeUser
        LicenseUser
    End Enum

    Public Enum eGridStyle
        ObjectNameList_Auto
        ObjectList_Auto
        Location_Auto
        Font_Auto
        ObjectSize_mm_Auto
        ObjectSize_Inch_Auto
    End Enum

    Public Enum eSortOrder
        DocumentName
        DocumentName_Desc
        ReportObjectName
        ReportObjectName_Desc
    End Enum

    ''' <summary>
    ''' None adds no condition for that column; Yes and No test the bit column for 1 and 0.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum


    ''' <summary>
    ''' Gives the query a leading ReportID condition so that every AND fragment can be appended
    ''' after WHERE. The default sort is DocumentName, which matches the default value of _SortBy.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'Initilising default value.
        fsFindReportID = " ReportID > 0 "
        osSortReportSetting = " DocumentName "
        vsFilterObjectType = " ObjectType <>'' "

    End Sub

    ''' <summary>
    ''' Lowers the NotLoadDataSet flag around the fill and raises it again afterwards. An error
    ''' inside the fill is caught and shown there, so the flag is always restored.
    ''' </summary>
    Public Sub LoadReportSetting()
        _NotLoadDataSet = False
        sbrFillReportSettingGrid()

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
            Return dsPrintSetting
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' eDesign.No clears the flag; every other value sets it.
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

    ''' <summary>
    ''' Chooses one of three login styles from the shared mdiBusinessSuite2 settings. An empty
    ''' USER_ID gives Windows integrated security, LOCAL_ADMIN gives the sa login, and otherwise the
    ''' user's own credentials are used.
    ''' </summary>
    Private Sub sbrFillReportSettingGrid()

        Dim SQLquery2 As String
        Dim HRDbConnection2 As SqlClient.SqlConnection
        Dim HRDbCommand2 As SqlClient.SqlCommand
        Dim HRDbDataAdapter2 As SqlClient.SqlDataAdapter

        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "


        ElseIf mdiBusinessSuite2.LOCAL_ADMIN Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        HRDbConnection2 = New SqlClient.SqlConnection(sEagleControlString)
        HRDbCommand2 = New SqlClient.SqlCommand

        ' Example: the constructor defaults plus FindByDocumentID = -3 give "SELECT * FROM
        ' vReport_PrintSetting WHERE  ReportID > 0  AND DocumentID >0  ORDER BY  DocumentName ".
        ' Only the two text filters reach SQL as parameters; the other fragments contain integers
        ' or fixed text.
        SQLquery2 = "SELECT * FROM vReport_PrintSetting WHERE " & _
                    fsFindReportID & _
                    fsFindDocumentID & _
                    fsFindORGANIZATION_ID & _
                    fsFindReportObject & _
                    fsFindObjectType & _
                    fsFindShowObject & _
                    fsFindBackPage & _
                    fsFindShowReport & _
                    fsFindShowNebula & _
                    " ORDER BY " & osSortReportSetting

        HRDbDataAdapter2 = New SqlClient.SqlDataAdapter(SQLquery2, HRDbConnection2)
        ' A parameter is added only when its fragment is present, because the placeholder appears
        ' in the SQL only then.
        If fsFindReportObject <> "" Then
            HRDbDataAdapter2.SelectCommand.Parameters.AddWithValue("@ReportObject", fsReportObjectValue)
        End If
        If fsFindObjectType <> "" Then
            HRDbDataAdapter2.SelectCommand.Parameters.AddWithValue("@ObjectType", fsObjectTypeValue)
        End If
        ' Unbinds the grid before the rows are cleared and before the new view replaces the old
        ' one, so the grid never shows a table that is being emptied.
        DataSource = Nothing
        dsPrintSetting.Clear()
        ' Reset before the query, so a failed fill leaves RowCount at 0 and the grid unbound.
        iRowCount = 0

        Try
            ' The adapter opens and closes the connection itself. Rows go into the named table
            ' that ShowColumn's table style maps to.
            HRDbDataAdapter2.Fill(dsPrintSetting, "dtReport_PrintSetting")

            iRowCount = dsPrintSetting.Tables("dtReport_PrintSetting").Rows.Count

            dvPrintSetting = New DataView(dsPrintSetting.Tables("dtReport_PrintSetting"))
            DataSource = dvPrintSetting

        Catch New_Exception As Exception
            MsgBox(New_Exception.Message)
        End Try

    End Sub

    ''' <summary>
    ''' A CurrentRowIndex of -1 means no row, and a DBNull in the first column means an empty row.
    ''' Both reset the fields to defaults, with font size 6, zero numbers, False flags and no
    ''' images.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = CurrentRowIndex
        If iRowIndex >= 0 Then
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then

                ' Column indexes 0 to 26 follow the order of the .Add calls in ShowColumn, hidden
                ' zero-width columns included. Reordering either one shifts every value here.
                piReportObjectID = Me.Item(iRowIndex, 0)
                piReportID = Me.Item(iRowIndex, 1)
                piDocumentID = Item(iRowIndex, 2)
                psReportName = Me.Item(iRowIndex, 3)
                psDocumentName = Me.Item(iRowIndex, 4)
                psReportObject = Me.Item(iRowIndex, 5)
                psReportObjectName = Me.Item(iRowIndex, 6)

                pdmmLeft = Me.Item(iRowIndex, 7)
                pdmmTop = Me.Item(iRowIndex, 8)
                pdmmWidth = Me.Item(iRowIndex, 9)
                pdmmHeight = Me.Item(iRowIndex, 10)

                pdInchLeft = Me.Item(iRowIndex, 11)
                pdInchTop = Me.Item(iRowIndex, 12)
                pdInchWidth = Me.Item(iRowIndex, 13)
                pdInchHeight = Me.Item(iRowIndex, 14)

                psFontName = Me.Item(iRowIndex, 15)
                piFontSize = Me.Item(iRowIndex, 16)
                piFontStyleCode = Me.Item(iRowIndex, 17)
                psFontColor = Item(iRowIndex, 18)
                psAlignment = Item(iRowIndex, 19)
                piDecimalPlace = Item(iRowIndex, 20)

                psObjectType = Item(iRowIndex, 21)
                pgDocumentImageFront = CType(Item(iRowIndex, 22), Byte())
                pgDocumentImageBack = CType(Item(iRowIndex, 23), Byte())
                pbShowReport = Item(iRowIndex, 24)
                pbShowObject = Item(iRowIndex, 25)
                pbBackPage = Item(iRowIndex, 26)

                ' Example: report "Invoice" with document "Front Copy" gives "Print Setting for
                ' Invoice - Front Copy Unit: mm". A DocumentID of 0 leaves out the document part.
                If piDocumentID = 0 Then
                    CaptionText = "Print Setting for " & psReportName & " Unit: mm"
                Else
                    CaptionText = "Print Setting for " & psReportName & " - " & psDocumentName & " Unit: mm"
                End If

            Else

                piReportObjectID = 0
                piReportID = 0
                piDocumentID = 0
                psReportName = ""
                psDocumentName = ""
                psReportObject = ""
                psReportObjectName = ""

                pdmmLeft = Nothing
                pdmmTop = Nothing
                pdmmWidth = Nothing
                pdmmHeight = Nothing

                pdInchLeft = Nothing
                pdInchTop = Nothing
                pdInchWidth = Nothing
                pdInchHeight = Nothing

                psFontName = ""
                piFontSize = 6
                piFontStyleCode = Nothing
                psFontColor = ""
                psAlignment = ""
                piDecimalPlace = Nothing
                psObjectType = ""
                pgDocumentImageFront = Nothing
                pgDocumentImageBack = Nothing
                pbShowReport = Nothing
                pbShowObject = Nothing
                pbBackPage = Nothing

                CaptionText = "Print Setting"
            End If
        Else
            piReportObjectID = 0
            piReportID = 0
            piDocumentID = 0
            psReportName = ""
            psDocumentName = ""
            psReportObject = ""
            psReportObjectName = ""

            pdmmLeft = Nothing
            pdmmTop = Nothing
            pdmmWidth = Nothing
            pdmmHeight = Nothing

            pdInchLeft = Nothing
            pdInchTop = Nothing
            pdInchWidth = Nothing
            pdInchHeight = Nothing

            psFontName = ""
            piFontSize = 6
            piFontStyleCode = Nothing
            psFontColor = ""
            psAlignment = ""
            piDecimalPlace = Nothing
            psObjectType = ""
            pgDocumentImageFront = Nothing
            pgDocumentImageBack = Nothing
            pbShowReport = Nothing
            pbShowObject = Nothing
            pbBackPage = Nothing

            CaptionText = "Print Setting"
        End If
    End Sub

    ''' <summary>
    ''' Leaves the grid alone if the combined filter is unchanged and the view is already bound.
    ''' Otherwise it unbinds, sets the filter and rebinds so that the grid redraws from the filtered
    ''' view.
    ''' </summary>
    Private Sub sbrViewPrintSetting()
        If dvPrintSetting.RowFilter = vsFilterObjectType & vsFilterReportObject AndAlso DataSource Is dvPrintSetting Then Exit Sub
        DataSource = Nothing
        dvPrintSetting.RowFilter = vsFilterObjectType & vsFilterReportObject
        DataSource = dvPrintSetting

    End Sub
    ''' <summary>
    ''' 0 matches any positive ReportID and -2 matches only ReportID 0. Any other value, negatives
    ''' included, becomes an exact match, for example 7 gives " ReportID = 7".
    ''' </summary>
    Public WriteOnly Property FindByReportID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindReportID = " ReportID > 0 "
                Case -2
                    fsFindReportID = " ReportID = 0 "
                Case Else
                    fsFindReportID = " ReportID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 removes the condition, -2 keeps only rows with no document, -3 keeps only rows that have
    ''' one, and any other value is an exact match.
    ''' </summary>
    Public WriteOnly Property FindByDocumentID() As Integer
        Set(ByVal Value As Integer)

            Select Case Value
                Case 0
                    fsFindDocumentID = ""
                Case -2
                    fsFindDocumentID = " AND DocumentID =0 "
                Case -3
                    fsFindDocumentID = " AND DocumentID >0 "
                Case Else
                    fsFindDocumentID = " AND DocumentID = " & Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' The first case catches 0 and above, so 0 is an exact match on OrganizationID 0 rather than
    ''' "no filter". -2 removes the condition, -3 requires a positive ID, and other negatives such
    ''' as -1 become exact matches.
    ''' </summary>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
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

    ''' <summary>
    ''' Prefix match. The typed text goes in as a parameter, and the SQL appends the % itself.
    ''' </summary>
    Public WriteOnly Property FindByReportObject() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindReportObject = " AND ReportObject LIKE @ReportObject + N'%' "
                fsReportObjectValue = Value
            Else
                fsFindReportObject = ""
            End If
        End Set
    End Property
    Public WriteOnly Property FindByObjectType() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                fsFindObjectType = " AND ObjectType LIKE @ObjectType + N'%' "
                fsObjectTypeValue = Value
            Else
                fsFindObjectType = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' This setter and the next two share the eBoolean mapping. They change only the stored
    ''' fragment, and the result appears at the next LoadReportSetting.
    ''' </summary>
    Public WriteOnly Property FindByShowObject() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindShowObject = " AND ShowObject = 0 "
                Case eBoolean.Yes
                    fsFindShowObject = " AND ShowObject = 1 "
                Case Else
                    fsFindShowObject = ""
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByBackPage() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindBackPage = " AND BackPage = 0 "
                Case eBoolean.Yes
                    fsFindBackPage = " AND BackPage = 1 "
                Case Else
                    fsFindBackPage = ""
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByShowReport() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindShowReport = " AND ShowReport = 0 "
                Case eBoolean.Yes
                    fsFindShowReport = " AND ShowReport = 1 "
                Case Else
                    fsFindShowReport = ""

            End Select

        End Set
    End Property

    ''' <summary>
    ''' No hides rows whose ReportObject starts with "nbl" and also hides Section rows; Yes keeps
    ''' only "nbl" rows.
    ''' </summary>
    Public WriteOnly Property FindByShowNebula() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindShowNebula = " AND ReportObject NOT LIKE N'nbl%' AND ObjectType <>'Section'"
                Case eBoolean.Yes
                    fsFindShowNebula = " AND ReportObject LIKE N'nbl%'"
                Case Else
                    fsFindShowNebula = ""
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Exact match in DataView expression syntax, where a single quote inside a literal is written
    ''' as two. Empty means any non-empty type. The new filter is applied to the loaded rows at
    ''' once.
    ''' </summary>
    Public WriteOnly Property ViewByObjectType() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                vsFilterObjectType = " ObjectType = '" & Value.Replace("'", "''") & "' "
            Else
                vsFilterObjectType = " ObjectType <>'' "
            End If

            sbrViewPrintSetting()

        End Set
    End Property
    Public WriteOnly Property ViewByReportObject() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Wraps [, ], * and % in brackets so the RowFilter LIKE treats them as plain
                ' characters, then doubles quotes, then adds % for a prefix match. Example:
                ' "O'Neil[1]" becomes " AND ReportObject LIKE 'O''Neil[[]1[]]%' ".
                vsFilterReportObject = " AND ReportObject LIKE '" & System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]").Replace("'", "''") & "%' "
            Else
                vsFilterReportObject = ""
            End If

            sbrViewPrintSetting()
        End Set
    End Property

    ''' <summary>
    ''' Changes only the ORDER BY text for the next fill; rows already loaded keep their order.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.DocumentName
                    osSortReportSetting = " DocumentName "
                Case eSortOrder.DocumentName_Desc
                    osSortReportSetting = " DocumentName DESC "
                Case eSortOrder.ReportObjectName
                    osSortReportSetting = " ReportObjectName "
                Case eSortOrder.ReportObjectName_Desc
                    osSortReportSetting = " ReportObjectName DESC "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the only table style. Every column starts at width 0, which hides it, and the
    ''' chosen layout then widens a few columns. Widths are computed from the control width at the
    ''' time of the call, so they are not recomputed when the control is resized later.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' Removes the old style first, because the new one uses the same mapping name.
            TableStyles.Clear()

            Dim dgtsReportPrintSetting As New DataGridTableStyle

            With dgtsReportPrintSetting
                ' Must equal the table name passed to Fill, or the grid ignores this style.
                .MappingName = "dtReport_PrintSetting"
                .AlternatingBackColor = Color.WhiteSmoke
            End With

            Dim dgcReportObjectID As New DataGridTextBoxColumn
            With dgcReportObjectID
                .MappingName = "ReportObjectID"
                .HeaderText = "ObjID"
                .Width = 0
            End With

            Dim dgcReportID As New DataGridTextBoxColumn
            With dgcReportID
                .MappingName = "ReportID"
                .HeaderText = "RptID"
                .Width = 0
            End With

            Dim dgcDocumentID As New DataGridTextBoxColumn
            With dgcDocumentID
                .MappingName = "DocumentID"
                .HeaderText = "DocID"
                .Width = 0
            End With

            Dim dgcReportName As New DataGridTextBoxColumn
            With dgcReportName
                .MappingName = "ReportName"
                .HeaderText = "Report Name"
                .Width = 0
            End With

            Dim dgcDocumentName As New DataGridTextBoxColumn
            With dgcDocumentName
                .MappingName = "DocumentName"
                .HeaderText = "Document Name"
                .Width = 0
            End With

            Dim dgcDocumentImageFront As New DataGridTextBoxColumn
            With dgcDocumentImageFront
                .MappingName = "DocumentImageFront"
                .HeaderText = "Document Image Front"
                .Width = 0
            End With

            Dim dgcDocumentImageBack As New DataGridTextBoxColumn
            With dgcDocumentImageBack
                .MappingName = "DocumentImageBack"
                .HeaderText = "Document Image Back"
                .Width = 0
            End With

            Dim dgcReportObject As New DataGridTextBoxColumn
            With dgcReportObject
                .MappingName = "ReportObject"
                .HeaderText = "Report Object"
                .Width = 0
                .ReadOnly = True
            End With

            Dim dgcReportObjectName As New DataGridTextBoxColumn
            With dgcReportObjectName
                .MappingName = "ReportObjectName"
                .HeaderText = "Print Item"
                .Width = 0
                .ReadOnly = True
            End With

            Dim dgcDotLeft As New DataGridTextBoxColumn
            With dgcDotLeft
                .MappingName = "DotLeft"
                .HeaderText = "Left"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcDotTop As New DataGridTextBoxColumn
            With dgcDotTop
                .MappingName = "DotTop"
                .HeaderText = "Top"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcDotWidth As New DataGridTextBoxColumn
            With dgcDotWidth
                .MappingName = "DotWidth"
                .HeaderText = "Width"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcDotHeight As New DataGridTextBoxColumn
            With dgcDotHeight
                .MappingName = "DotHeight"
                .HeaderText = "Height"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcmmLeft As New DataGridTextBoxColumn
            With dgcmmLeft
                .MappingName = "mmLeft"
                .HeaderText = "Left(mm)"
                .Format = "n1"
                .Width = 0
            End With

            Dim dgcmmTop As New DataGridTextBoxColumn
            With dgcmmTop
                .MappingName = "mmTop"
                .HeaderText = "Top(mm)"
                .Format = "n1"
                .Width = 0
            End With

            Dim dgcmmWidth As New DataGridTextBoxColumn
            With dgcmmWidth
                .MappingName = "mmWidth"
                .HeaderText = "Width(mm)"
                .Format = "n1"
                .Width = 0
            End With

            Dim dgcmmHeight As New DataGridTextBoxColumn
            With dgcmmHeight
                .MappingName = "mmHeight"
                .HeaderText = "Height(mm)"
                .Format = "n1"
                .Width = 0
            End With

            Dim dgcInchLeft As New DataGridTextBoxColumn
            With dgcInchLeft
                .MappingName = "InchLeft"
                .HeaderText = "Left(Inch)"
                .Format = "n3"
                .Width = 0
            End With

            Dim dgcInchTop As New DataGridTextBoxColumn
            With dgcInchTop
                .MappingName = "InchTop"
                .HeaderText = "Top(Inch)"
                .Format = "n3"
                .Width = 0
            End With

            Dim dgcInchWidth As New DataGridTextBoxColumn
            With dgcInchWidth
                .MappingName = "InchWidth"
                .HeaderText = "Width(Inch)"
                .Format = "n3"
                .Width = 0
            End With

            Dim dgcInchHeight As New DataGridTextBoxColumn
            With dgcInchHeight
                .MappingName = "InchHeight"
                .HeaderText = "Height(Inch)"
                .Format = "n3"
                .Width = 0
            End With

            Dim dgcFontName As New DataGridTextBoxColumn
            With dgcFontName
                .MappingName = "FontName"
                .HeaderText = "Font Name"
                .Width = 0
            End With

            Dim dgcFontSize As New DataGridTextBoxColumn
            With dgcFontSize
                .MappingName = "FontSize"
                .HeaderText = "Size"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcFontStyleCode As New DataGridTextBoxColumn
            With dgcFontStyleCode
                .MappingName = "FontStyleCode"
                .HeaderText = "Style"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcFontColor As New DataGridTextBoxColumn
            With dgcFontColor
                .MappingName = "FontColor"
                .HeaderText = "Font Color"
                .Width = 0
            End With

            Dim dgcAlignment As New DataGridTextBoxColumn
            With dgcAlignment
                .MappingName = "Alignment"
                .HeaderText = "Alignment"
                .Width = 0
            End With

            Dim dgcDecimalPlace As New DataGridTextBoxColumn
            With dgcDecimalPlace
                .MappingName = "DecimalPlace"
                .HeaderText = "Decimal"
                .Format = "n0"
                .Width = 0
            End With

            Dim dgcObjectType As New DataGridTextBoxColumn
            With dgcObjectType
                .MappingName = "ObjectType"
                .HeaderText = "Object Type"
                .Width = 0
                .ReadOnly = True
            End With

            Dim dgcShowReport As New DataGridBoolColumn
            With dgcShowReport
                .MappingName = "ShowReport"
                .HeaderText = "S. Rpt"
                .Width = 0
            End With

            Dim dgcShowObject As New DataGridBoolColumn
            With dgcShowObject
                .MappingName = "ShowObject"
                .HeaderText = "Show"
                .Width = 0
            End With

            Dim dgcBackPage As New DataGridBoolColumn
            With dgcBackPage
                .MappingName = "BackPage"
                .HeaderText = "Back"
                .Width = 0
            End With

            ' Fixed-width columns are taken off first, and fractions split what remains. Example
            ' for ObjectList_Auto at Width 600: 600-57-230 = 313, so 188 and 125 go to the name
            ' and type columns after conversion to Integer. Adding 150+40+40 gives 543, which is
            ' 600-57.
            With dgtsReportPrintSetting.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.ObjectNameList_Auto
                        ' The name column gets everything except the 40-pixel Show checkbox
                        ' column.
                        dgcReportObjectName.Width = (Width - iRowHeaderWidth - 40) * 1
                        With dgcShowObject
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.ObjectList_Auto
                        dgcReportObject.Width = 150
                        dgcReportObjectName.Width = (Width - iRowHeaderWidth - 230) * 0.6
                        dgcObjectType.Width = (Width - iRowHeaderWidth - 230) * 0.4
                        With dgcShowReport
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With dgcShowObject
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    ' The five numeric columns each take 20% of what is left after the 150-pixel
                    ' object column. At Width 557 that is (557-57-150)*0.2 = 70 each.
                    Case eGridStyle.Location_Auto
                        dgcReportObject.Width = 150
                        With dgcmmLeft
                            .Width = (Width - iRowHeaderWidth - 150) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcmmTop
                            .Width = (Width - iRowHeaderWidth - 150) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcmmWidth
                            .Width = (Width - iRowHeaderWidth - 150) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcmmHeight
                            .Width = (Width - iRowHeaderWidth - 150) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcDecimalPlace
                            .Width = (Width - iRowHeaderWidth - 150) * 0.2
                            .Alignment = HorizontalAlignment.Right
                        End With
                    ' The fractions 0.4, 0.1, 0.1, 0.2 and 0.2 add up to the whole remainder after
                    ' the object column.
                    Case eGridStyle.Font_Auto
                        dgcReportObject.Width = 150
                        dgcFontName.Width = (Width - iRowHeaderWidth - 150) * 0.4
                        With dgcFontSize
                            .Width = (Width - iRowHeaderWidth - 150) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcFontStyleCode
                            .Width = (Width - iRowHeaderWidth - 150) * 0.1
                            .Alignment = HorizontalAlignment.Right
                        End With
                        dgcFontColor.Width = (Width - iRowHeaderWidth - 150) * 0.2
                        dgcAlignment.Width = (Width - iRowHeaderWidth - 150) * 0.2

                    ' The name column takes 40% and the four size columns 15% each, which together
                    ' fill the width left after the Show column.
                    Case eGridStyle.ObjectSize_mm_Auto

                        dgcReportObjectName.Width = (Width - iRowHeaderWidth - 40) * 0.4
                        With dgcmmLeft
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With dgcmmTop
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcmmWidth
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcmmHeight
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With dgcShowObject
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    ' The same split as the millimetre layout, applied to the inch columns.
                    Case eGridStyle.ObjectSize_Inch_Auto

                        dgcReportObjectName.Width = (Width - iRowHeaderWidth - 40) * 0.4
                        With dgcInchLeft
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With dgcInchTop
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcInchWidth
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With dgcInchHeight
                            .Width = (Width - iRowHeaderWidth - 40) * 0.15
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With dgcShowObject
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                End Select

                ' This order fixes the positions that sbrTransferToVariable reads by index.
                .Add(dgcReportObjectID)
                .Add(dgcReportID)
                .Add(dgcDocumentID)
                .Add(dgcReportName)
                .Add(dgcDocumentName)
                .Add(dgcReportObject)
                .Add(dgcReportObjectName)
                .Add(dgcmmLeft)
                .Add(dgcmmTop)
                .Add(dgcmmWidth)
                .Add(dgcmmHeight)
                .Add(dgcInchLeft)
                .Add(dgcInchTop)
                .Add(dgcInchWidth)
                .Add(dgcInchHeight)
                .Add(dgcFontName)
                .Add(dgcFontSize)
                .Add(dgcFontStyleCode)
                .Add(dgcFontColor)
                .Add(dgcAlignment)
                .Add(dgcDecimalPlace)
                .Add(dgcObjectType)
                .Add(dgcDocumentImageFront)
                .Add(dgcDocumentImageBack)
                .Add(dgcShowReport)
                .Add(dgcShowObject)
                .Add(dgcBackPage)
            End With


            TableStyles.Add(dgtsReportPrintSetting)

        End Set
    End Property

End Class
