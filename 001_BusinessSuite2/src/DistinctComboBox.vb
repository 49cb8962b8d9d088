' Fills a combo box with the distinct values of one database column, chosen by DisplayField, and
' keeps the typed text in step with list selections. The filter properties (FindBy setters,
' Discon, the date bounds) only store WHERE fragments. DisplayField joins the fragments current at
' that moment into the query text, and LoadDistinctData runs it through sbrReadData. Because
' Discon and the date setters look at the display field to pick their column, a working order is
' DisplayField, then the filters, then DisplayField again, then LoadDistinctData. While the box
' loads or resets, flags drop to False so outside handlers can ignore changes the control makes
' itself.
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Public Class DistinctComboBox
    Private MDI As New mdiBusinessSuite2
    Private _Mandatory As Boolean
    ''' <summary>
    ''' These are True when idle; LoadDistinctData and ResetBox lower them only while their work
    ''' runs.
    ''' </summary>
    Private _NotLoadDistinctData As Boolean = True
    Private _NotResetBox As Boolean = True
    Private _NotSystemChange As Boolean = True
    ''' <summary>
    ''' The change handler keeps these two as opposites; both stay False until the text or selection
    ''' first changes.
    ''' </summary>
    Private _IsBlank As Boolean
    Private _NotBlank As Boolean
    Private _AllowEdit As Boolean
    ''' <summary>
    ''' Holds the query text built by DisplayField, the connection string built on each read, and
    ''' the text recorded at the last selection change, which KeyUp restores.
    ''' </summary>
    Private selEagle, sEagleControlString, sLastText As String
    ''' <summary>
    ''' WHERE fragments. The organization one, like the Discon and period ones, starts as Nothing,
    ''' which concatenates as an empty string.
    ''' </summary>
    Private fsFindFieldID, fsFindCategoryID, fsFindORGANIZATION_ID As String
    Private iDiscon As Integer
    Private fsFindDiscon As String
    Private fsFindPeriod As String
    ''' <summary>
    ''' The default Date value marks a bound as unset in all three date setters.
    ''' </summary>
    Private _FindByDate, _FindFromDate, _FindTillDate As Date
    Private _DisplayField As eField
    Enum eBoolean
        None
        No
        Yes
    End Enum
    Enum eField
        FormType
        ControlType
        AccountName
        AccountNo
        CompanyName
        CompanyBranch
        ItemName
        ItemNo
        MaterialName
        MaterialNo
        ProductName
        ProductNo
        TransactDescription
    End Enum

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Starting with filters that accept every non-negative id gives the Company and Item
        ' queries a valid WHERE clause before any FindBy setter runs.
        fsFindFieldID = " FieldID >= 0 "
        fsFindCategoryID = " CategoryID >= 0 "
    End Sub

    <Category("_Configure")> _
    <Description("Tell user this Combo Box MUST select, color in Light Yellow")> _
    Public Property Mandatory() As Boolean
        Get
            Return _Mandatory
        End Get
        Set(ByVal Value As Boolean)
            _Mandatory = Value
            If _Mandatory Then
                Me.BackColor = Color.LightYellow
            Else
                Me.BackColor = SystemColors.Window
            End If
        End Set
    End Property
    <Category("_Return")> _
    <Description("Return whether the ComboBox is loading.")> _
    Public ReadOnly Property NotLoadDistinctData() As Boolean
        Get
            Return _NotLoadDistinctData
        End Get
    End Property
    <Category("_Return")> _
    <Description("Return whether the ComboBox is ResetBox.")> _
    Public ReadOnly Property NotResetBox() As Boolean
        Get
            Return _NotResetBox
        End Get
    End Property
    <Category("_Return")> _
    <Description("Return whether the ComboBox NEITHER loading NOR ResetBox.")> _
    Public ReadOnly Property NotSystemChange() As Boolean
        Get
            Return _NotSystemChange
        End Get
    End Property
    <Category("_Return")> _
    <Description("Return whether the ComboBox is Blank.")> _
    Public ReadOnly Property IsBlank() As Boolean
        Get
            Return _IsBlank
        End Get
    End Property
    <Category("_Return")> _
    <Description("Return whether the ComboBox is NOT Blank.")> _
    Public ReadOnly Property NotBlank() As Boolean
        Get
            Return _NotBlank
        End Get
    End Property
    <Category("_Configure")> _
    <Description("Decide whether the Combo Box can be edit.")> _
    Public Property AllowEdit() As Boolean
        Get
            Return _AllowEdit
        End Get
        Set(ByVal Value As Boolean)
            _AllowEdit = Value
            If _AllowEdit Then
                Me.ForeColor = SystemColors.WindowText
            Else
                ' Blue text marks a read-only box; while this is False, KeyUp undoes any typing.
                Me.ForeColor = Color.Blue
            End If
        End Set
    End Property

    Private Sub sbrReadData()
        Dim selSQLCommand As SqlCommand
        Dim selSQLConnection As SqlConnection
        Dim selSQLReader As SqlDataReader
        Dim ex As Exception

        ' The list is emptied first, so a failed connection or query leaves it empty rather than
        ' stale.
        MyBase.Items.Clear()
        ' Credentials come from shared settings on mdiBusinessSuite2. An empty user id selects
        ' Windows integrated security, LOCAL_ADMIN selects the sa login, and otherwise the stored
        ' user id and password are used.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
            ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & _
                "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & _
                "; DataBase =" & mdiBusinessSuite2.DATABASE & _
                "; User ID=" & mdiBusinessSuite2.USER_ID & _
                "; Password=" & mdiBusinessSuite2.PASSWORD & _
                "; "
            End If
        End If
        selSQLConnection = New SqlConnection(sEagleControlString)
        selSQLCommand = New SqlCommand(selEagle, selSQLConnection)
        Try
            selSQLConnection.Open()
            selSQLReader = selSQLCommand.ExecuteReader()
            While selSQLReader.Read
                ' Only the first column is read, as text. A NULL there raises an exception, which
                ' stops the read and keeps the rows added so far.
                MyBase.Items.Add(selSQLReader.GetString(0))
            End While
        Catch ex
            MsgBox(ex.Message)
        Finally
            ' Closing in Finally releases the connection whether the read finished or failed.
            selSQLConnection.Close()
        End Try
    End Sub
    Public Sub LoadDistinctData()
        ' This does nothing until DisplayField has set a query. For example, ItemName with default
        ' filters loads the rows of "SELECT DISTINCT ItemName FROM Item WHERE CategoryID >= 0
        ' ORDER BY ItemName".
        If selEagle <> vbNullString Then
            ' The flags are lowered during the reload so handlers on the owning form can test
            ' NotLoadDistinctData or NotSystemChange and skip the changes it causes.
            _NotLoadDistinctData = False
            _NotSystemChange = False
            sbrReadData()
            _NotLoadDistinctData = True
            _NotSystemChange = True
        End If
    End Sub
    Private Sub DistinctComboBox_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged, MyBase.TextChanged
        ' Whitespace-only text counts as blank; this runs on both selection and text changes.
        If Trim(Me.Text) = "" Then
            _IsBlank = True
            _NotBlank = False
        Else
            _IsBlank = False
            _NotBlank = True
        End If
    End Sub
    Public Sub ResetBox()
        _NotResetBox = False
        _NotSystemChange = False
        Try
            ' Passing through index 0 makes the final -1 a real selection change even when nothing
            ' was selected, so change handlers run while the flags are down. On an empty list,
            ' index 0 throws and the error is ignored.
            Me.SelectedIndex = 0
        Catch Ex As Exception
        End Try
        Me.SelectedIndex = -1
        _NotResetBox = True
        _NotSystemChange = True
    End Sub

    Private Sub DistinctComboBox_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' With editing off, every key release puts back the text from the last list selection, so
        ' only picking an item changes the value. Before any selection that text is Nothing, which
        ' empties the box.
        If Not _AllowEdit Then
            Me.Text = sLastText
        End If
    End Sub
    Private Sub DistinctComboBox_SelectedIndexChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        ' This shares the SelectedIndexChanged event with the handler above and records the value
        ' that KeyUp restores.
        sLastText = Me.Text
    End Sub
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            ' Codes: 0 means any id from zero up, -2 only zero, -3 only positive, and anything
            ' else an exact match. For example, 7 gives " FieldID = 7 " and -1 gives " FieldID =
            ' -1 ". The change takes effect only at the next DisplayField set.
            Select Case Value
                Case 0
                    fsFindFieldID = " FieldID >= 0 "
                Case -2 'Only 0
                    fsFindFieldID = " FieldID = 0 "
                Case -3 'Only > 0
                    fsFindFieldID = " FieldID > 0 "
                Case Else
                    fsFindFieldID = " FieldID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByCategoryID() As Integer
        Set(ByVal Value As Integer)
            ' Same codes as FindByFieldID, applied to CategoryID; the Item, material and product
            ' queries use it.
            Select Case Value
                Case 0
                    fsFindCategoryID = " CategoryID >= 0 "
                Case -2 'Only 0
                    fsFindCategoryID = " CategoryID = 0 "
                Case -3 'Only > 0
                    fsFindCategoryID = " CategoryID > 0 "
                Case Else
                    fsFindCategoryID = " CategoryID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' -2 removes the organization condition, -3 keeps positive ids, and any other value,
            ' including 0, matches exactly. The fragment starts with AND because it always follows
            ' another condition.
            Select Case Value
                Case -2 'Find None
                    fsFindORGANIZATION_ID = ""
                Case -3 'Find > 0
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property Discon() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None drops the condition; Yes becomes 1 and No becomes 0.
            If Value = eBoolean.None Then
                fsFindDiscon = ""
            Else
                iDiscon = IIf(Value = eBoolean.Yes, 1, 0)
                ' The column follows the current display field, so DisplayField must already be
                ' set. For FormType, ControlType and TransactDescription no case matches, and the
                ' previous fragment stays as it was.
                Select Case _DisplayField
                    Case eField.AccountName
                        fsFindDiscon = " AND DisconAccount=" & iDiscon
                    Case eField.AccountNo
                        fsFindDiscon = " AND DisconAccount=" & iDiscon
                    Case eField.CompanyName
                        fsFindDiscon = " AND DisconCompany=" & iDiscon
                    Case eField.CompanyBranch
                        fsFindDiscon = " AND DisconCompany=" & iDiscon
                    Case eField.ItemName
                        fsFindDiscon = " AND DisconItem=" & iDiscon
                    Case eField.ItemNo
                        fsFindDiscon = " AND DisconItem=" & iDiscon
                    Case eField.MaterialName
                        fsFindDiscon = " AND DisconMaterial=" & iDiscon
                    Case eField.MaterialNo
                        fsFindDiscon = " AND DisconMaterial=" & iDiscon
                    Case eField.ProductName
                        fsFindDiscon = " AND DisconProduct=" & iDiscon
                    Case eField.ProductNo
                        fsFindDiscon = " AND DisconProduct=" & iDiscon
                End Select
            End If
        End Set
    End Property
    <Category("_Find")> _
    <Description("Find on particular date")> _
    Public WriteOnly Property FindByDate As Date
        Set(ByVal Value As Date)
            _FindByDate = Value
            ' A non-default date gives an equality condition, but only when the display field is
            ' TransactDescription; for other fields the earlier period fragment is kept.
            If _FindByDate <> CDate(Nothing) Then
                Select Case _DisplayField
                    Case eField.TransactDescription
                        fsFindPeriod = " AND TransactDate = '" & _FindByDate.Date.ToString("yyy-MM-dd") & "' "
                End Select
            Else
                fsFindPeriod = ""
            End If
            ' Clearing both range bounds means a later FindFromDate or FindTillDate starts with
            ' its opposite bound unset.
            _FindFromDate = CDate(Nothing)
            _FindTillDate = CDate(Nothing)
        End Set
    End Property
    <Category("_Find")> _
    <Description("Find From particular date, till 12/31/2078 if unspecified")> _
    Public WriteOnly Property FindFromDate As Date
        Set(ByVal Value As Date)
            _FindFromDate = Value
            If _FindFromDate <> CDate(Nothing) Then
                ' An unset till date is the minimum Date value, so it is always earlier than a set
                ' from date and becomes the fixed upper bound. A till date that is set but earlier
                ' than from is pulled up to from; for example, from the 10th with till the 5th
                ' gives a one-day range on the 10th.
                If _FindTillDate < _FindFromDate Then
                    If _FindTillDate = CDate(Nothing) Then
                        _FindTillDate = #12/31/2078#
                    Else
                        _FindTillDate = _FindFromDate
                    End If
                End If
                Select Case _DisplayField
                    Case eField.TransactDescription
                        fsFindPeriod = " AND TransactDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                End Select
            Else
                fsFindPeriod = ""
            End If
            ' A range replaces any single-date find, so the stored single date is forgotten.
            _FindByDate = CDate(Nothing)
        End Set
    End Property
    <Category("_Find")> _
    <Description("Find Till particular date, from 1/1/1920 if unspecified")> _
    Public WriteOnly Property FindTillDate As Date
        Set(ByVal Value As Date)
            _FindTillDate = Value
            If _FindTillDate <> CDate(Nothing) Then
                ' This mirrors FindFromDate: an unset from date becomes the fixed lower bound, and
                ' a from date later than till is pulled down to till, giving a one-day range.
                If _FindFromDate > _FindTillDate OrElse _FindFromDate = CDate(Nothing) Then
                    If _FindFromDate = CDate(Nothing) Then
                        _FindFromDate = #1/1/1920#
                    Else
                        _FindFromDate = _FindTillDate
                    End If
                End If
                Select Case _DisplayField
                    Case eField.TransactDescription
                        fsFindPeriod = " AND TransactDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                End Select
            Else
                fsFindPeriod = ""
            End If
            _FindByDate = CDate(Nothing)
        End Set
    End Property
    Public WriteOnly Property DisplayField As eField
        Set(ByVal Value As eField)
            ' The value is stored first so that Discon and the date setters, called afterwards,
            ' know which column to filter.
            _DisplayField = Value
            ' The query is built from the fragments as they are now, so changing a filter later
            ' has no effect until this is set again. MaxLength limits typed text to the length
            ' given for each field.
            Select Case Value
                Case eField.FormType
                    Me.MaxLength = 30
                    ' FormType and ControlType queries take no filters.
                    selEagle = "SELECT DISTINCT FormType FROM Form ORDER BY FormType"
                Case eField.ControlType
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT ControlType FROM Language ORDER BY ControlType"
                Case eField.AccountName
                    Me.MaxLength = 50
                    ' Account queries start with a fixed AccountID condition so the AND fragments
                    ' can follow; they ignore the FieldID and CategoryID filters.
                    selEagle = "SELECT DISTINCT AccountName FROM Account WHERE AccountID >=0 " & fsFindDiscon & fsFindORGANIZATION_ID & " ORDER BY AccountName"
                Case eField.AccountNo
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT AccountNo FROM Account WHERE AccountID >=0 " & fsFindDiscon & fsFindORGANIZATION_ID & " ORDER BY AccountNo"
                Case eField.CompanyName
                    Me.MaxLength = 100
                    ' Company queries use the FieldID filter and Discon but not the organization
                    ' filter.
                    selEagle = "SELECT DISTINCT CompanyName FROM Company WHERE " & _
                    fsFindFieldID & fsFindDiscon & " ORDER BY CompanyName"
                Case eField.CompanyBranch
                    Me.MaxLength = 100
                    selEagle = "SELECT DISTINCT CompanyBranch FROM Company WHERE " & _
                    fsFindFieldID & fsFindDiscon & " ORDER BY CompanyBranch"
                Case eField.ItemName
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT ItemName FROM Item WHERE " & _
                    fsFindCategoryID & fsFindDiscon & " ORDER BY ItemName"
                Case eField.ItemNo
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT ItemNo FROM Item WHERE " & _
                    fsFindCategoryID & fsFindDiscon & " ORDER BY ItemNo"
                Case eField.MaterialName
                    Me.MaxLength = 50
                    ' Material and product values come from views, read from their ItemName and
                    ' ItemNo columns.
                    selEagle = "SELECT DISTINCT ItemName FROM vMaterial_Item WHERE " & _
                    fsFindCategoryID & fsFindDiscon & fsFindORGANIZATION_ID & " ORDER BY ItemName"
                Case eField.MaterialNo
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT ItemNo FROM vMaterial_Item WHERE " & _
                    fsFindCategoryID & fsFindDiscon & fsFindORGANIZATION_ID & " ORDER BY ItemNo"
                Case eField.ProductName
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT ItemName FROM vProduct_Item WHERE " & _
                    fsFindCategoryID & fsFindDiscon & fsFindORGANIZATION_ID & " ORDER BY ItemName"
                Case eField.ProductNo
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT ItemNo FROM vProduct_Item WHERE " & _
                    fsFindCategoryID & fsFindDiscon & fsFindORGANIZATION_ID & " ORDER BY ItemNo"
                Case eField.TransactDescription
                    Me.MaxLength = 100
                    ' Only this query uses the period fragment, and it ignores Discon.
                    selEagle = "SELECT DISTINCT TransactDescription FROM vAccount_Transact WHERE TransactID >=0 " & fsFindORGANIZATION_ID & fsFindPeriod & " ORDER BY TransactDescription"
            End Select
        End Set
    End Property
End Class
