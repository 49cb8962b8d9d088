''' <summary>
''' Loads rows of the vForm view from SQL Server into a data grid and lets callers narrow, sort and
''' read the selected row. Query settings (FindByFormID, FindByDesignMenu, SortBy) only build SQL
''' text fragments, and they take effect at the next LoadForm. LoadForm rebuilds the connection
''' string from the shared settings on mdiBusinessSuite2, refills table dtForm in dsForm and binds a
''' new DataView over it. View settings (ViewByFormTypeID, ViewByFormName) instead rewrite that
''' DataView's RowFilter at once, with no trip to the database. ShowColumn builds the table style
''' whose column order TransferToVariable relies on when it copies the current row into the public
''' p-prefixed fields.
''' </summary>
Public Class FormGrid

    Private MDI As New mdiBusinessSuite2

    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' Stays True except during LoadForm's call to sbrFillFormGrid, so code that runs while the
    ''' grid is being rebound can read NotLoadDataSet to see that a load is under way.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True
    Private bDesign As Boolean
    ''' <summary>
    ''' Rebuilt from the shared connection settings on every fill, so changes to those settings
    ''' apply at the next LoadForm.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' Replaced by a new, unfiltered view on every successful fill; sbrViewForm applies RowFilter
    ''' to whichever view is current.
    ''' </summary>
    Private dvForm As New DataView
    ''' <summary>
    ''' One DataSet is reused across loads and is also handed out through the DataSet property, so
    ''' callers see rows change after each LoadForm.
    ''' </summary>
    Private dsForm As New DataSet

    '-- Set Property Value
    Private iRowHeaderWidth As Integer = 57
    ''' <summary>
    ''' Filled by TransferToVariable from the current grid row; they are reset to 0, "" or False
    ''' when no row is selected or its first cell is DBNull.
    ''' </summary>
    Public piFormID As Integer
    Public piFormTypeID As Integer
    Public psFormTypeName As String
    Public psFormName As String
    Public psFormFile As String
    Public psMenuText As String
    Public pbHideMenu As Boolean
    ''' <summary>
    ''' The fs fields are WHERE fragments and osSortForm is the ORDER BY fragment for the SQL query,
    ''' while the vs fields are DataView RowFilter fragments applied locally.
    ''' </summary>
    Private fsFindFormID As String
    Private fsFindDesignMenu As String
    Private vsFilterFormTypeID As String
    Private vsFilterFormName As String
    Private osSortForm As String
    ''' <summary>
    ''' SortBy maps each member to an ORDER BY fragment; MenuText has no descending counterpart.
    ''' </summary>
    Public Enum eSortOrder
        FormID
        FormID_DESC
        FormFile
        FormFile_DESC
        FormTypeID
        FormTypeID_DESC
        MenuText
    End Enum
    Private _SortBy As eSortOrder
    ''' <summary>
    ''' FullList_Auto shows every column with fixed or proportional widths, and MenuList_Auto shows
    ''' only MenuText across the grid.
    ''' </summary>
    Public Enum eGridStyle
        FullList_Auto
        MenuList_Auto
    End Enum
    Public Enum eDesign
        No
        Yes
    End Enum
    Private GridStyle As String
    Private csColumn As String
    Private _ShowColumn As eGridStyle
    ''' <summary>
    ''' None drops the HideMenu condition from the query entirely.
    ''' </summary>
    Public Enum eBoolean
        None
        Yes
        No
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()


        '-- Initial Property Value
        Me.fsFindFormID = " FormID > 0 "
        ' Defaults: positive FormIDs only, sorted by type, any positive type in the view.
        ' fsFindDesignMenu and vsFilterFormName stay Nothing, which VB's & operator joins as an
        ' empty string.
        Me.osSortForm = " FormTypeID "
        Me.vsFilterFormTypeID = " FormTypeID >0 "
    End Sub

#Region " Public Sub, Property "
    Public Sub LoadForm()
        Me._NotLoadDataSet = False
        Call sbrFillFormGrid()
        Me._NotLoadDataSet = True
    End Sub
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub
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
            DataSet = Me.dsForm
        End Get
    End Property
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = Me._NotLoadDataSet
        End Get
    End Property
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal value As eDesign)
            If value = eDesign.No Then
                Me.bDesign = False
            Else
                Me.bDesign = True
            End If
        End Set
    End Property
#End Region

#Region " Local Subs "
    ''' <summary>
    ''' With the defaults the query is "SELECT * FROM vForm WHERE  FormID &gt; 0  ORDER BY
    ''' FormTypeID ". An empty USER_ID selects Windows integrated security, LOCAL_ADMIN selects the
    ''' sa login, and any other case uses the stored user ID and password.
    ''' </summary>
    Private Sub sbrFillFormGrid()
        If mdiBusinessSuite2.USER_ID = "" Then
            Me.sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "

        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            Me.sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            Me.sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "

        End If
        Dim cnnEagleControl As New SqlClient.SqlConnection(sEagleControlString)
        Try
            Dim sql As String = "SELECT * FROM vForm WHERE " & Me.fsFindFormID & Me.fsFindDesignMenu & " ORDER BY " & Me.osSortForm
            Dim da As New SqlClient.SqlDataAdapter(sql, cnnEagleControl)
            ' Unbinding first keeps the grid detached while dtForm's rows are cleared and
            ' refilled.
            Me.DataSource = Nothing
            ' Clear removes rows but keeps the schema, so Fill appends into the existing dtForm
            ' rather than making a second table.
            Me.dsForm.Clear()
            da.Fill(dsForm, "dtForm")
            Me.iRowCount = dsForm.Tables("dtForm").Rows.Count
            ' The new view has an empty RowFilter, so a type or name filter set before this load
            ' is not applied until a ViewBy property is set again.
            dvForm = New DataView(dsForm.Tables("dtForm"))
            Me.DataSource = dvForm

        Catch ex As Exception
            ' If the fill throws, DataSource was already set to Nothing, so the grid is left
            ' unbound and RowCount reads 0.
            Me.iRowCount = 0
            MsgBox(ex.Message)
        Finally
            cnnEagleControl.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Cells are read by column position, following the order of the Add calls in ShowColumn: 0
    ''' FormID, 1 FormTypeID, 2 FormTypeName, 3 FormName, 4 FormFile, 5 MenuText and 13 HideMenu.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = Me.CurrentRowIndex
        ' CurrentRowIndex is -1 when the grid has no current row, which falls through to the reset
        ' branch.
        If iRowIndex >= 0 Then
            ' Only the FormID cell is tested for DBNull; a DBNull in any other read cell makes its
            ' cast throw.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
                Me.piFormID = CInt(Me.Item(iRowIndex, 0))
                Me.piFormTypeID = CInt(Me.Item(iRowIndex, 1))
                Me.psFormTypeName = CStr(Me.Item(iRowIndex, 2))
                Me.psFormName = CStr(Me.Item(iRowIndex, 3))
                Me.psFormFile = CStr(Me.Item(iRowIndex, 4))
                Me.psMenuText = CStr(Me.Item(iRowIndex, 5))
                Me.pbHideMenu = CBool(Me.Item(iRowIndex, 13))
            Else
                piFormID = 0
                piFormTypeID = 0
                psFormTypeName = ""
                psFormName = ""
                psFormFile = ""
                psMenuText = ""
                pbHideMenu = False
            End If
        Else
            piFormID = 0
            piFormTypeID = 0
            psFormTypeName = ""
            psFormName = ""
            psFormFile = ""
            psMenuText = ""
            pbHideMenu = False
        End If
    End Sub

    ''' <summary>
    ''' Setting RowFilter to the same text while already bound is skipped, which avoids a needless
    ''' rebind. Example: type 3 and name "inv" give " FormTypeID = 3  AND FormName LIKE '%inv%' ".
    ''' </summary>
    Private Sub sbrViewForm()
        If dvForm.RowFilter = Me.vsFilterFormTypeID & Me.vsFilterFormName AndAlso Me.DataSource Is dvForm Then Exit Sub
        ' Unbinding around the filter change makes the grid rebind to the filtered rows.
        Me.DataSource = Nothing
        dvForm.RowFilter = Me.vsFilterFormTypeID & Me.vsFilterFormName
        Me.DataSource = dvForm
    End Sub

    ''' <summary>
    ''' 0 means positive IDs, -2 means only ID 0, -3 means zero or positive, and any other value
    ''' matches exactly, e.g. 15 gives " FormID = 15 ". The setting applies at the next LoadForm.
    ''' </summary>
    Public WriteOnly Property FindByFormID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 : Me.fsFindFormID = " FormID > 0 "
                Case -2 : Me.fsFindFormID = " FormID = 0 "
                Case -3 : Me.fsFindFormID = " FormID >= 0 "
                Case Else : Me.fsFindFormID = " FormID = " & Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The fragment starts with AND because sbrFillFormGrid appends it directly after fsFindFormID.
    ''' </summary>
    Public WriteOnly Property FindByDesignMenu() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    Me.fsFindDesignMenu = " AND HideMenu = 0 "
                Case eBoolean.Yes
                    Me.fsFindDesignMenu = " AND HideMenu = 1 "
                Case Else : Me.fsFindDesignMenu = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Applied immediately to the loaded rows. Zero or a negative value means any positive type.
    ''' </summary>
    Public WriteOnly Property ViewByFormTypeID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                Me.vsFilterFormTypeID = " FormTypeID = " & Value.ToString
            Else
                Me.vsFilterFormTypeID = " FormTypeID >0 "
            End If
            Call sbrViewForm()
        End Set
    End Property

    ''' <summary>
    ''' An empty name clears the name filter. Example: "50%" becomes LIKE '%50[%]%', so the percent
    ''' sign is matched literally.
    ''' </summary>
    Public WriteOnly Property ViewByFormName() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Doubling single quotes keeps a name such as Owner's from ending the literal in
                ' the RowFilter expression.
                ' Brackets and wildcard characters are wrapped in brackets so they match literally.
                Me.vsFilterFormName = " AND FormName LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                Me.vsFilterFormName = ""
            End If
            Call sbrViewForm()
        End Set
    End Property

    ''' <summary>
    ''' Only osSortForm changes here; the new order applies at the next LoadForm. A value outside
    ''' the enum keeps the previous fragment while still being stored in _SortBy.
    ''' </summary>
    Public Property SortBy() As eSortOrder
        Get
            SortBy = _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            _SortBy = Value
            Select Case Value
                Case eSortOrder.FormID : osSortForm = " FormID "
                Case eSortOrder.FormID_DESC : osSortForm = " FormID DESC "
                Case eSortOrder.FormFile : osSortForm = " FormFile "
                Case eSortOrder.FormFile_DESC : osSortForm = " FormFile DESC "
                Case eSortOrder.FormTypeID : osSortForm = " FormTypeID "
                Case eSortOrder.FormTypeID_DESC : osSortForm = " FormTypeID DESC "
                Case eSortOrder.MenuText : osSortForm = " MenuText "
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Each set discards the existing table styles and builds one new style for "dtForm", the table
    ''' name the bound DataView comes from.
    ''' </summary>
    Public Property ShowColumn() As eGridStyle
        Get
            ShowColumn = _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)

            _ShowColumn = Value
            Me.TableStyles.Clear()
            Dim tsData As New DataGridTableStyle
            With tsData
                .MappingName = "dtForm"
                .AlternatingBackColor = System.Drawing.Color.WhiteSmoke

            End With
            ' Every column starts with Width 0, which hides it; the chosen grid style widens only
            ' the columns it shows.
            Dim cFormID As New DataGridTextBoxColumn
            With cFormID
                .MappingName = "FormID"
                .HeaderText = "FrmID"
                .Width = 0
                .ReadOnly = True
            End With
            Dim cFormTypeID As New DataGridTextBoxColumn
            With cFormTypeID
                .MappingName = "FormTypeID"
                .HeaderText = "TypID"
                .Width = 0
            End With
            Dim cFormTypeName As New DataGridTextBoxColumn
            With cFormTypeName
                .MappingName = "FormTypeName"
                .HeaderText = "Form Type"
                .Width = 0
                .ReadOnly = True
            End With
            Dim cFormName As New DataGridTextBoxColumn
            With cFormName
                .MappingName = "FormName"
                .HeaderText = "Form Name"
                .Width = 0
            End With
            Dim cFormFile As New DataGridTextBoxColumn
            With cFormFile
                .MappingName = "FormFile"
                .HeaderText = "Form File"
                .Width = 0
            End With

            Dim cMenuText As New DataGridTextBoxColumn
            With cMenuText
                .MappingName = "MenuText"
                .HeaderText = "Menu Text"
                .Width = 0
            End With
            Dim cPurchasing As New DataGridTextBoxColumn
            With cPurchasing
                .MappingName = "Purchasing"
                .HeaderText = "Purchase"
                .Width = 0
            End With
            Dim cInvoicing As New DataGridTextBoxColumn
            With cInvoicing
                .MappingName = "Invoicing"
                .HeaderText = "Invoice"
                .Width = 0
            End With
            Dim cInventory As New DataGridTextBoxColumn
            With cInventory
                .MappingName = "Inventory"
                .HeaderText = "Inventory"
                .Width = 0
            End With
            Dim cProductSale As New DataGridTextBoxColumn
            With cProductSale
                .MappingName = "ProductSale"
                .HeaderText = "P. Sale"
                .Width = 0
            End With
            Dim cFinanceTool As New DataGridTextBoxColumn
            With cFinanceTool
                .MappingName = "FinanceTool"
                .HeaderText = "Fin. Tool"
                .Width = 0
            End With
            Dim cContact As New DataGridTextBoxColumn
            With cContact
                .MappingName = "Contact"
                .HeaderText = "Contact"
                .Width = 0
            End With
            '-- ColumnStyle BOOL
            Dim cGlobal As New DataGridBoolColumn
            With cGlobal
                .MappingName = "IsGlobal"
                .HeaderText = "Global"
                .Width = 0
            End With
            Dim cHide As New DataGridBoolColumn
            With cHide
                .MappingName = "HideMenu"
                .HeaderText = "Hide"
                .Width = 0
            End With

            ' Add the column style.
            With tsData.GridColumnStyles
                Select Case _ShowColumn
                    Case eGridStyle.FullList_Auto
                        With cFormTypeID
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With
                        ' The 420 equals the fixed widths: TypID 40, six columns at 50, Global 40
                        ' and Hide 40. With a grid 1000 wide, 1000 - 57 - 420 = 523 gives Form
                        ' Type 52 and the other three 157 each. FormID stays hidden.
                        cFormTypeName.Width = CInt((Me.Width - iRowHeaderWidth - 420) * 0.1)
                        cFormName.Width = CInt((Me.Width - iRowHeaderWidth - 420) * 0.3)
                        cFormFile.Width = CInt((Me.Width - iRowHeaderWidth - 420) * 0.3)
                        cMenuText.Width = CInt((Me.Width - iRowHeaderWidth - 420) * 0.3)
                        With cPurchasing
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cInvoicing
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cInventory
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cProductSale
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cFinanceTool
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cContact
                            .Width = 50
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With cGlobal
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With cHide
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                    Case eGridStyle.MenuList_Auto
                        ' Widths are computed from Me.Width at the moment ShowColumn is set, so a
                        ' later resize does not change them until the property is set again.
                        cMenuText.Width = (Me.Width - iRowHeaderWidth - 0) * 1
                End Select
                ' The Add order sets the column indexes that sbrTransferToVariable reads, so
                ' reordering these lines changes which fields receive which values.
                .Add(cFormID)
                .Add(cFormTypeID)
                .Add(cFormTypeName)
                .Add(cFormName)
                .Add(cFormFile)
                .Add(cMenuText)
                .Add(cPurchasing)
                .Add(cInvoicing)
                .Add(cInventory)
                .Add(cProductSale)
                .Add(cFinanceTool)
                .Add(cContact)
                .Add(cGlobal)
                .Add(cHide)
            End With

            ' Add this table style to the table styles collection.
            Me.TableStyles.Add(tsData)
        End Set
    End Property
#End Region

End Class
