' Turns a ComboBox into a data-bound picker whose rows come from one of two places: an XML file
' chosen by _DisplayField, or a SQL Server query held in selEagle. The rows are wrapped in a
' DataView named dvEagle and bound as the DataSource. Callers narrow the list by joining string
' fragments into dvEagle.RowFilter through the sbrView* routines. The NotLoadDataSet, NotResetBox
' and NotSystemChange flags are False while LoadDataSet or ResetBox runs, so the host form's
' handlers can tell those changes apart from the user's. AllowEdit, the SelectedIndexChanged
' handler and the KeyUp handler decide whether typed text is kept or replaced by the last selected
' text.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class FieldComboBox
    Inherits System.Windows.Forms.ComboBox
    Private MDI As New mdiBusinessSuite2

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Chooses how sbrFillDataSet loads data. True reads an XML file under _PROGRAM_DIRECTORY.
    ''' False runs the SQL text in selEagle.
    ''' </summary>
    Private bUseXML As Boolean
    ''' <summary>
    ''' Joined to a file name by plain concatenation, so it needs a trailing separator. For example,
    ''' "Data\" gives "Data\SoftwareGroup.xml", but "Data" gives "DataSoftwareGroup.xml".
    ''' </summary>
    Private _PROGRAM_DIRECTORY As String
    ''' <summary>
    ''' Decides which XML file sbrFillDataSet reads and which column name FindByORGANIZATION_ID
    ''' writes into its fragment.
    ''' </summary>
    Private _DisplayField As FieldComboBox.eField

    ''' <summary>
    ''' Seeds each base fragment with a "&gt;=0" test so that, until a caller narrows it, a filter
    ''' built from it keeps every row with a non-negative ID. Fragments not seeded here stay
    ''' Nothing, and &amp; turns Nothing into an empty string, so they add nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Each fragment starts and ends with a space, so fragments can be joined directly. For
        ' example, " SaluteID >=0 " & " AND OrganizationID = 3" forms one valid expression.
        vsViewBySaluteID = " SaluteID >=0 "
        vsViewByGenderID = " GenderID >=0 "
        vsViewByFieldID = " FieldID >=0 "
        vsViewByCategoryID = " CategoryID >=0 "
        vsViewByCountryID = " CountryID >=0 "
        vsViewByStateID = " StateID >=0 "
        vsViewByCityID = " CityID >=0 "
        vsViewByDepartmentID = " DepartmentID >=0 "
        vsViewByTitleID = " TitleID >=0 "
        vsViewByFormTypeID = " FormTypeID >=0 "
        vsViewByReportTypeID = " ReportTypeID >=0 "
        vsViewByAccountTypeID = " AccountTypeID >=0 "
        vsViewByOrganizationID = " OrganizationID >=0 "
        vsViewByShipID = " ShipID >=0 "
        vsViewByCompanyID = " CompanyID >=0 "
        vsViewByPersonID = " PersonID >=0 "
        vsViewByBankID = " BankID >=0 "
        vsViewByReportID = " ReportID >=0 "
        vsViewByEmployeeID = " EmployeeID >=0 "
        vsViewBySupplierID = " SupplierID >=0 "
        vsViewByCustomerID = " CustomerID >=0 "
    End Sub

    ''' <summary>
    ''' Disposes the designer container only on an explicit Dispose (disposing True), and always
    ''' lets the base ComboBox release its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'FieldComboBox
        '
        Me.MaxDropDownItems = 20
        Me.MaxLength = 50
        Me.Size = New System.Drawing.Size(200, 20)

    End Sub

#Region " Variables Delcaration "

    ''' <summary>
    ''' Base filter fragments, one per ID column. Each sbrView* routine puts one of these first in
    ''' its RowFilter.
    ''' </summary>
    Private vsViewBySaluteID As String
    Private vsViewByGenderID As String
    Private vsViewByFieldID As String
    Private vsViewByCategoryID As String
    Private vsViewByCountryID As String
    Private vsViewByStateID As String
    Private vsViewByCityID As String
    Private vsViewByDepartmentID As String
    Private vsViewByTitleID As String
    Private vsViewByFormTypeID As String
    Private vsViewByReportTypeID As String
    Private vsViewByAccountTypeID As String
    ''' <summary>
    ''' Not seeded in the constructor, so sbrViewSoftwareGroup sets RowFilter to Nothing until this
    ''' is assigned, and a DataView with no filter shows all its rows.
    ''' </summary>
    Private vsViewBySoftwareGroupID As String
    Private vsViewByOrganizationID As String
    Private vsViewByShipID As String

    ''' <summary>
    ''' The ...Mid fragments are appended after a base fragment. While they are Nothing they leave
    ''' the filter unchanged.
    ''' </summary>
    Private vsViewByOrganizationIDMid As String
    Private vsHideOrganizationID As String
    Private vsViewByCompanyID As String
    Private vsViewByPersonID As String
    Private vsViewByBankID As String
    Private vsViewByReportID As String
    Private vsViewByEmployeeID As String
    Private vsViewBySupplierID As String
    Private vsViewByCustomerID As String

    Private vsViewByTitleIDMid As String
    Private vsViewByAccountTypeIDMid As String
    Private vsViewByGenderIDMid As String
    Private vs看CompanyIDMid As String
    Private vs看BankIDMid As String
    Private vsViewBySupplierIDMid As String
    Private vsViewByCustomerIDMid As String

    Private vsViewByDeliveryCusIDMid As String
    Private vsViewByInvoiceCusIDMid As String
    Private vsViewByMaterialIDMid As String
    Private vsViewByProductIDMid As String
    Private vsViewByReportIDMid As String
    Private vsViewByCompanyCodeName As String
    Private vsViewByItemNameNo As String

    ''' <summary>
    ''' The Hide and Paid/Collected fragments sit between the base fragment and the ...IDZero
    ''' fragments in the supplier and customer filters.
    ''' </summary>
    Private vsHideQuoteID As String
    Private vsHideOfferID As String
    Private fsViewPaid As String
    Private fsViewCollected As String

    ''' <summary>
    ''' Appended last in several filters. They start as Nothing and add nothing until assigned.
    ''' </summary>
    Private vsOrCompanyIDZero As String
    Private vsOrPersonIDZero As String
    Private vsOrBankIDZero As String
    Private vsOrAccountIDZero As String
    Private vsOrFormIDZero As String
    Private vsOrSupplierIDZero As String
    Private vsOrCustomerIDZero As String
    Private vsOrMaterialIDZero As String
    Private vsOrProductIDZero As String
    Private vsOrQuoteIDZero As String
    Private vsOrPurchaseInstIDZero As String
    Private vsOrReceiveInstIDZero As String
    Private vsOrBillInstIDZero As String
    Private vsOrBuyInstIDZero As String
    Private vsOrDiscrepancyInstIDZero As String
    Private vsOrReturnInstIDZero As String
    Private vsOrDisposeInstIDZero As String
    Private vsOrReplaceInstIDZero As String
    Private vsOrOfferIDZero As String
    Private vsOrOrderInstIDZero As String
    Private vsOrDeliveryInstIDZero As String
    Private vsOrInvoiceInstIDZero As String
    Private vsOrSaleInstIDZero As String

#End Region

#Region " Public Property "

#Region " Property: DataSet"
    ''' <summary>
    ''' Used by both load paths. The DataSet property returns this same instance, so callers see
    ''' later Clear, Reset and reload calls on it.
    ''' </summary>
    Dim dsEagle As New DataSet
    Public ReadOnly Property DataSet() As DataSet
        Get
            DataSet = dsEagle
        End Get
    End Property

#End Region


#Region " Property: UseXML"
    ''' <summary>
    ''' Read only when the data is filled, so it must be set before LoadDataSet to take effect.
    ''' </summary>
    Public WriteOnly Property UseXML() As Boolean
        Set(ByVal Value As Boolean)
            bUseXML = Value
        End Set
    End Property
#End Region

#Region " Property: PROGRAM_DIRECTORY"
    ''' <summary>
    ''' Needed only when UseXML is True. Set it before LoadDataSet.
    ''' </summary>
    Public WriteOnly Property PROGRAM_DIRECTORY() As String
        Set(ByVal Value As String)
            _PROGRAM_DIRECTORY = Value
        End Set
    End Property
#End Region

#Region " Property: Word"
    ''' <summary>
    ''' Backing value for Word. Reading Word gives the last value assigned, not the current Text.
    ''' </summary>
    Private _Word As String
    <Category("_Configure"), _
    Description("NOT USE, ARRANGE RESERVE TO CHANGE TO ANOTHER")> _
    Public Property Word() As String
        Get
            Word = _Word
        End Get
        Set(ByVal Value As String)
            _Word = Value
            ' A selection on the first item is cleared before the new text is written. Selections
            ' at other indexes are left to the Text assignment.
            If Me.SelectedIndex = 0 Then
                Me.SelectedIndex = -1
            End If
            Me.Text = Value
        End Set
    End Property
#End Region

#Region " Property: Mandatory"
    ''' <summary>
    ''' The setter only changes the back colour: light yellow when True, the system window colour
    ''' when False.
    ''' </summary>
    Private _Mandatory As Boolean
    <Category("_Configure"), _
    Description("Tell user this Combo Box MUST select, color in Light Yellow")> _
    Public Property Mandatory() As Boolean
        Get
            Mandatory = _Mandatory
        End Get
        Set(ByVal Value As Boolean)
            _Mandatory = Value

            If _Mandatory = True Then
                Me.BackColor = Color.LightYellow
            Else
                Me.BackColor = SystemColors.Window
            End If
        End Set

    End Property
#End Region

#Region " Property: RowCount"
    ''' <summary>
    ''' Taken from the table's row count, not from the view's, so it counts all loaded rows whatever
    ''' RowFilter is set. It keeps its old value if a fill throws.
    ''' </summary>
    Private iRowCount As Integer
    <Category("_Return")> _
    Public ReadOnly Property RowCount() As Integer
        Get
            RowCount = iRowCount
        End Get
    End Property
#End Region

    'NotLoadDataSet
    Private _NotLoadDataSet As Boolean = True
    ''' <summary>
    ''' False only while LoadDataSet runs the fill. Handlers raised by the DataSource assignment can
    ''' check it to ignore the change.
    ''' </summary>
    <Category("_Return"), _
    Description("Return whether the ComboBox is loading.")> _
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            NotLoadDataSet = _NotLoadDataSet
        End Get
    End Property

    'NotResetBox
    Private _NotResetBox As Boolean = True
    ''' <summary>
    ''' False only while ResetBox changes the selection.
    ''' </summary>
    <Category("_Return"), _
    Description("Return whether the ComboBox is ResetBox.")> _
    Public ReadOnly Property NotResetBox() As Boolean
        Get
            NotResetBox = _NotResetBox
        End Get
    End Property

    'NotSystemChange
    Private _NotSystemChange As Boolean = True
    ''' <summary>
    ''' False both during LoadDataSet and during ResetBox, so a single check covers both kinds of
    ''' change made by the code.
    ''' </summary>
    <Category("_Return"), _
    Description("Return whether the ComboBox NEITHER loading NOR ResetBox.")> _
    Public ReadOnly Property NotSystemChange() As Boolean
        Get
            NotSystemChange = _NotSystemChange
        End Get
    End Property

    'IsBlank
    Private _IsBlank As Boolean
    ''' <summary>
    ''' Recomputed by FieldComboBox_Changed, where text that is only whitespace counts as blank.
    ''' Both IsBlank and NotBlank are False until the first change event.
    ''' </summary>
    <Category("_Return"), _
    Description("Return whether the ComboBox is Blank.")> _
    Public ReadOnly Property IsBlank() As Boolean
        Get
            IsBlank = _IsBlank
        End Get
    End Property

    'NotBlank
    Private _NotBlank As Boolean
    <Category("_Return"), _
    Description("Return whether the ComboBox is NOT Blank.")> _
    Public ReadOnly Property NotBlank() As Boolean
        Get
            NotBlank = _NotBlank
        End Get
    End Property

    'AllowEdit
    Enum eEditable
        ''' <summary>
        ''' Typed text is always kept.
        ''' </summary>
        Always
        ''' <summary>
        ''' Locked and shown in blue whatever is selected.
        ''' </summary>
        Never
        ''' <summary>
        ''' Editable only while the selected value is 0 or less, DBNull, Nothing or an empty string.
        ''' Any other selection locks it.
        ''' </summary>
        OnlyIDZero
        ''' <summary>
        ''' Editable only while the selected value is above 0, DBNull or a non-empty non-numeric
        ''' string. Zero, negative, Nothing and empty values lock it.
        ''' </summary>
        NotAtIDZero
    End Enum
    Private _AllowEdit As eEditable
    <Category("_Configure"), _
    Description("Decide when the Combo Box can be edit.")> _
    Property AllowEdit() As eEditable
        Get
            AllowEdit = _AllowEdit
        End Get
        Set(ByVal Value As eEditable)
            ' Sets the starting colour and editability. The conditional modes are worked out again
            ' on each selection change: OnlyIDZero starts editable and NotAtIDZero starts locked.
            _AllowEdit = Value
            Select Case Value
                Case eEditable.Always
                    Me.ForeColor = SystemColors.WindowText
                    bEditable = True
                Case eEditable.Never
                    Me.ForeColor = Color.Blue
                    bEditable = False
                Case eEditable.OnlyIDZero
                    Me.ForeColor = SystemColors.WindowText
                    bEditable = True
                Case eEditable.NotAtIDZero
                    Me.ForeColor = Color.Maroon
                    bEditable = False
            End Select
        End Set
    End Property


    ''' <summary>
    ''' SQL text for the adapter. A Nothing or empty value makes LoadDataSet skip the database path.
    ''' </summary>
    Dim selEagle As String
    ''' <summary>
    ''' Rebuilt from the connection settings on every database fill.
    ''' </summary>
    Private sEagleControlString As String
    ''' <summary>
    ''' The text captured at the end of each SelectedIndexChanged. KeyUp writes it back while
    ''' editing is off.
    ''' </summary>
    Private sLastText As String
#End Region

#Region " Public Sub "

    ''' <summary>
    ''' Replaced by a new view on every fill, so a RowFilter set before LoadDataSet is lost. The
    ''' sbrView* routines must run after loading.
    ''' </summary>
    Dim dvEagle As New DataView
    Private rwRow As DataRow
    Private iIndex As Integer
    Private iColumnCount As Integer

    ''' <summary>
    ''' Set from AllowEdit and updated per selection. It is read only by the KeyUp handler.
    ''' </summary>
    Private bEditable As Boolean

    ''' <summary>
    ''' Fills dsEagle from XML or SQL and binds a fresh DataView of the result. Errors are shown in
    ''' a message box instead of being thrown, so a failed load leaves RowCount and the old binding
    ''' unchanged.
    ''' </summary>
    Private Sub sbrFillDataSet()
        If bUseXML = True Then
            With dsEagle
                ' Clear empties the rows but keeps the tables. Reset then also drops the tables
                ' and schema so that ReadXml with ReadSchema can rebuild them from the file.
                .Clear()

                ' Only three eField values have a file here. For any other value, or when the file
                ' is missing, nothing is read and the emptied tables stay as they are.
                Select Case _DisplayField

                    Case FieldComboBox.eField.SoftwareGroup
                        If File.Exists(_PROGRAM_DIRECTORY & "SoftwareGroup.xml") Then .Reset() : .ReadXml(_PROGRAM_DIRECTORY & "SoftwareGroup.xml", XmlReadMode.ReadSchema)

                    Case FieldComboBox.eField.SoftwareCategory
                        If File.Exists(_PROGRAM_DIRECTORY & "SoftwareCategory.xml") Then dsEagle.Reset() : dsEagle.ReadXml(_PROGRAM_DIRECTORY & "SoftwareCategory.xml", XmlReadMode.ReadSchema)


                    Case FieldComboBox.eField.DirectoryContent
                        If File.Exists(_PROGRAM_DIRECTORY & "DirectoryContent.xml") Then
                            dsEagle.Reset()
                            dsEagle.ReadXml(_PROGRAM_DIRECTORY & "DirectoryContent.xml", XmlReadMode.ReadSchema)
                        End If
                End Select
                Try
                    ' Binds the first table in the data set. If the data set has no tables yet,
                    ' Tables(0) throws and the message box shows instead.
                    iRowCount = .Tables(0).Rows.Count
                    dvEagle = New DataView(.Tables(0))
                    Me.DataSource = dvEagle
                Catch exp As Exception
                    MsgBox(exp.Message)
                End Try
            End With
        Else
            ' An empty USER_ID selects Windows authentication. Otherwise LOCAL_ADMIN picks the sa
            ' login with SA_PASSWORD over the user's own credentials.
            If mdiBusinessSuite2.USER_ID = "" Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
            ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If

            ' SqlDataAdapter.Fill opens a closed connection itself and closes it afterwards. The
            ' Close in Finally also covers the case where Fill fails.
            Dim cnnEagleControl As New SqlConnection(sEagleControlString)

            Try

                Dim daEagleControl As New SqlDataAdapter(selEagle, cnnEagleControl)

                ' Without this Clear, a second Fill into "dtEagle" would add the query's rows to
                ' the rows already there.
                dsEagle.Clear()
                daEagleControl.Fill(dsEagle, "dtEagle")
                iRowCount = dsEagle.Tables("dtEagle").Rows.Count
                dvEagle = New DataView(dsEagle.Tables("dtEagle"))
                Me.DataSource = dvEagle

            Catch expEagleControl As Exception

                MsgBox(expEagleControl.Message)

            Finally

                'CLOSE CONNECTION
                cnnEagleControl.Close()

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Public entry point for loading. The two flags are set False around the fill and set back to
    ''' True only after sbrFillDataSet returns.
    ''' </summary>
    Public Sub LoadDataSet()

        ' Comparing a string to Nothing treats "" as Nothing, so an empty query skips the load
        ' just like an unset one, unless XML mode is on.
        If selEagle <> Nothing Or bUseXML = True Then
            _NotLoadDataSet = False
            _NotSystemChange = False
            sbrFillDataSet()
            _NotLoadDataSet = True
            _NotSystemChange = True
        End If
    End Sub
    ''' <summary>
    ''' Handles both selection and text changes, so IsBlank follows typing as well as picking.
    ''' </summary>
    Private Sub FieldComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged, Me.TextChanged
        If Trim(Text) = "" Then
            _IsBlank = True
            _NotBlank = False
        Else
            _IsBlank = False
            _NotBlank = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the selection in two steps, first to 0 and then to -1, while NotResetBox and
    ''' NotSystemChange are False. Handlers fired by either step see the reset flags.
    ''' </summary>
    Public Sub ResetBox()
        _NotResetBox = False
        _NotSystemChange = False

        ' Numeric or missing selected values are reset through SelectedValue. Anything else goes
        ' through SelectedIndex, and setting SelectedIndex = 0 needs at least one item in the
        ' list.
        If IsNumeric(Me.SelectedValue) Or Me.SelectedValue Is Nothing Then
            Me.SelectedValue = 0
            Me.SelectedValue = -1
        Else
            Me.SelectedIndex = 0
            Me.SelectedIndex = -1

        End If
        _NotResetBox = True
        _NotSystemChange = True
    End Sub

    ''' <summary>
    ''' Runs after every key release, so while editing is off each keystroke is undone by writing
    ''' back the last selected text.
    ''' </summary>
    Private Sub FieldComboBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If bEditable = False Then
            Me.Text = sLastText
        End If
    End Sub

    ''' <summary>
    ''' Works out the colour and editability for the new selection under the conditional AllowEdit
    ''' modes. For example, under OnlyIDZero a value of 5 turns it dark violet and locked, while 0
    ''' or -1 leaves it editable.
    ''' </summary>
    Private Sub FieldComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        Dim COMBO_BOX_SELECTED_VALUE As Integer

        Select Case _AllowEdit
            Case eEditable.OnlyIDZero
                ' IsNumeric is False for Nothing and IsDBNull is False too, so a Nothing value
                ' reaches the empty-string test and counts as "".
                If IsNumeric(Me.SelectedValue) Then
                    ' CType to Integer also accepts numeric strings, so a string "12" is compared
                    ' as 12.
                    COMBO_BOX_SELECTED_VALUE = CType(Me.SelectedValue, Integer)
                    If COMBO_BOX_SELECTED_VALUE <= 0 Then
                        Me.ForeColor = SystemColors.WindowText
                        bEditable = True
                    Else
                        Me.ForeColor = Color.DarkViolet
                        bEditable = False
                    End If
                ElseIf IsDBNull(Me.SelectedValue) Then
                    Me.ForeColor = SystemColors.WindowText
                    bEditable = True
                ElseIf CType(Me.SelectedValue, String) = "" Then
                    Me.ForeColor = SystemColors.WindowText
                    bEditable = True
                Else
                    Me.ForeColor = Color.DarkViolet
                    bEditable = False
                End If
            Case eEditable.Never
                Me.ForeColor = Color.Blue
                bEditable = False
            Case eEditable.Always
                Me.ForeColor = SystemColors.WindowText
                bEditable = True
            Case eEditable.NotAtIDZero
                ' Mirrors the OnlyIDZero branch. A value above 0 unlocks, and 0 or a negative
                ' value locks and turns the text maroon.
                If IsNumeric(Me.SelectedValue) Then
                    COMBO_BOX_SELECTED_VALUE = CType(Me.SelectedValue, Integer)
                    If COMBO_BOX_SELECTED_VALUE > 0 Then
                        Me.ForeColor = SystemColors.WindowText
                        bEditable = True
                    Else
                        Me.ForeColor = Color.Maroon
                        bEditable = False
                    End If
                ElseIf IsDBNull(Me.SelectedValue) Then
                    Me.ForeColor = SystemColors.WindowText
                    bEditable = True
                ElseIf CType(Me.SelectedValue, String) = "" Then
                    Me.ForeColor = Color.Maroon
                    bEditable = False
                Else
                    Me.ForeColor = SystemColors.WindowText
                    bEditable = True
                End If
        End Select

        ' Stored after the mode check so that KeyUp restores the text of this selection.
        sLastText = Me.Text
    End Sub

    ' A RowFilter change refreshes the items of the same view. The selection stays at the current
    ' position and no SelectedIndexChanged is raised (Mono's ComboBox drops the selection there and
    ' raises the event when it puts it back).
    Private lstItems As IList
    ''' <summary>
    ''' True only while SetItemsCore is re-setting the same list object on a bound control.
    ''' OnSelectedIndexChanged reads it to suppress the event.
    ''' </summary>
    Private bKeepSelection As Boolean
    Protected Overrides Sub SetItemsCore(ByVal value As IList)
        ' The same IList instance arriving again means the items are being refreshed, not
        ' replaced. A new list, or no DataManager, goes through the normal base behaviour.
        bKeepSelection = value Is lstItems AndAlso Me.DataManager IsNot Nothing
        lstItems = value
        MyBase.SetItemsCore(value)
        ' Restores the current position only if it still exists. For example, with the position at
        ' 7 and a filter leaving 5 items, the index is not set.
        If bKeepSelection AndAlso Me.DataManager.Position < Me.Items.Count Then Me.SelectedIndex = Me.DataManager.Position
        bKeepSelection = False
    End Sub

    ''' <summary>
    ''' Skipping the base call also skips the handlers attached with Handles
    ''' MyBase.SelectedIndexChanged, so IsBlank, the colours and sLastText stay as they were during
    ''' a refresh.
    ''' </summary>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        If Not bKeepSelection Then MyBase.OnSelectedIndexChanged(e)
    End Sub

#Region " sView "

    ''' <summary>
    ''' Each sbrView* routine builds a RowFilter by joining fragments in a fixed order and then
    ''' binds dvEagle again. The text order is the order of the joined conditions.
    ''' </summary>
    Private Sub sbrViewForm()
        ' With vsOrFormIDZero still Nothing, the filter is just " FormTypeID >=0 ".
        dvEagle.RowFilter = vsViewByFormTypeID & vsOrFormIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewReport()
        dvEagle.RowFilter = vsViewByReportTypeID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewDocument()
        dvEagle.RowFilter = vsViewByReportID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewSalute()
        dvEagle.RowFilter = vsViewBySaluteID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewGender()
        dvEagle.RowFilter = vsViewByGenderID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewField()
        dvEagle.RowFilter = vsViewByFieldID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewCategory()
        dvEagle.RowFilter = vsViewByCategoryID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewCountry()
        dvEagle.RowFilter = vsViewByCountryID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewState()
        dvEagle.RowFilter = vsViewByStateID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewCity()
        dvEagle.RowFilter = vsViewByCityID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewDepartment()
        dvEagle.RowFilter = vsViewByDepartmentID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewTitle()
        dvEagle.RowFilter = vsViewByTitleID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewAccountType()
        dvEagle.RowFilter = vsViewByAccountTypeID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewOrganization()
        ' Hides organizations through vsHideOrganizationID when that fragment is set.
        dvEagle.RowFilter = vsViewByOrganizationID & vsHideOrganizationID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewShip()
        dvEagle.RowFilter = vsViewByShipID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewCompany()
        dvEagle.RowFilter = vsViewByCompanyID & vsOrCompanyIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewPerson()
        ' Joins the person base test with the bank, supplier, customer and organization Mid
        ' fragments and then vsOrPersonIDZero. Only the fragments that have been assigned change
        ' the result.
        dvEagle.RowFilter = vsViewByPersonID & vs看BankIDMid & vsViewBySupplierIDMid & vsViewByCustomerIDMid & vsViewByOrganizationIDMid & vsOrPersonIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewBankNameBranch()
        dvEagle.RowFilter = vsViewByBankID & vsOrBankIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewAccount()
        ' Shares its first fragments with sbrViewAccountWithTransact. This one adds the
        ' organization and vs看CompanyIDMid fragments and ends with vsOrAccountIDZero.
        dvEagle.RowFilter = vsViewByCompanyID & vsViewByReportIDMid & vsViewByAccountTypeIDMid & vsViewByOrganizationIDMid & vs看CompanyIDMid & vsOrCompanyIDZero & vsOrAccountIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewAccountWithTransact()
        dvEagle.RowFilter = vsViewByCompanyID & vsViewByReportIDMid & vsViewByAccountTypeIDMid & vsOrCompanyIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewSoftwareGroup()
        dvEagle.RowFilter = vsViewBySoftwareGroupID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewEmployee()
        dvEagle.RowFilter = vsViewByEmployeeID & vsViewByTitleIDMid & vsViewByGenderIDMid
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewPosition()
        dvEagle.RowFilter = vsViewByEmployeeID
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewSupplier()
        ' Differs from sbrViewByFieldIDSupplierIDMid only by vsViewByCompanyCodeName.
        dvEagle.RowFilter = vsViewByFieldID & vsViewBySupplierIDMid & vsViewByCompanyCodeName & vsOrSupplierIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewByFieldIDSupplierIDMid()
        dvEagle.RowFilter = vsViewByFieldID & vsViewBySupplierIDMid & vsOrSupplierIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewCustomer()
        ' Differs from sbrViewByFieldIDCustomerIDMid only by vsViewByCompanyCodeName.
        dvEagle.RowFilter = vsViewByFieldID & vsViewByCustomerIDMid & vsViewByCompanyCodeName & vsOrCustomerIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewByFieldIDCustomerIDMid()
        dvEagle.RowFilter = vsViewByFieldID & vsViewByCustomerIDMid & vsOrCustomerIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewMaterial()
        dvEagle.RowFilter = vsViewByCategoryID & vsViewByMaterialIDMid & vsViewByItemNameNo & vsOrMaterialIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewProduct()
        dvEagle.RowFilter = vsViewByCategoryID & vsViewByProductIDMid & vsViewByItemNameNo & vsOrProductIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewBySupplierID()
        ' Supplier-side filter: the paid and hide-quote fragments, followed by one ...IDZero
        ' fragment for each purchasing step.
        dvEagle.RowFilter = vsViewBySupplierID & fsViewPaid & vsHideQuoteID & vsOrQuoteIDZero & vsOrPurchaseInstIDZero & vsOrReceiveInstIDZero & vsOrBillInstIDZero & vsOrBuyInstIDZero & vsOrDiscrepancyInstIDZero & vsOrReturnInstIDZero & vsOrDisposeInstIDZero & vsOrReplaceInstIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewOrderNo()
        dvEagle.RowFilter = vsViewByCustomerID & vsViewByDeliveryCusIDMid & vsViewByInvoiceCusIDMid & vsOrOrderInstIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewDeliveryNo()
        dvEagle.RowFilter = vsViewByCustomerID & vsViewByInvoiceCusIDMid & vsOrDeliveryInstIDZero
        Me.DataSource = dvEagle
    End Sub
    Private Sub sbrViewByCustomerID()
        ' Customer-side filter: the collected and hide-offer fragments, followed by the offer,
        ' delivery, invoice and sale ...IDZero fragments.
        dvEagle.RowFilter = vsViewByCustomerID & fsViewCollected & vsHideOfferID & vsOrOfferIDZero & vsOrDeliveryInstIDZero & vsOrInvoiceInstIDZero & vsOrSaleInstIDZero
        Me.DataSource = dvEagle
    End Sub

#End Region

#Region " Find "

    'find by single ORGANIZATION_ID
    Private fsFindORGANIZATION_ID As String
    ''' <summary>
    ''' Maps the value to a fragment whose column depends on _DisplayField, so the display field
    ''' must be set first. A later change to the display field does not rebuild it. -2 clears the
    ''' fragment, -3 gives "&gt;0", -4 gives "&gt;=0", and any other value, including -1, becomes an
    ''' equality test such as " AND OrganizationID = -1".
    ''' </summary>
    <Category("_Find"), _
    Description("Find By Single Organization")> _
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)

            Select Case _DisplayField
                Case eField.Person
                    Select Case Value
                        Case Is >= 0
                            fsFindORGANIZATION_ID = " AND EmployeeOrgID = " & CStr(Value)
                        Case -2
                            fsFindORGANIZATION_ID = ""
                        Case -3
                            fsFindORGANIZATION_ID = " AND EmployeeOrgID >0 "
                        Case -4
                            fsFindORGANIZATION_ID = " AND EmployeeOrgID >=0 "
                        Case Else : fsFindORGANIZATION_ID = " AND EmployeeOrgID = " & CStr(Value)
                    End Select

                Case eField.Company
                    Select Case Value
                        Case Is >= 0
                            fsFindORGANIZATION_ID = " AND OrganizationeOrgID = " & CStr(Value)
                        Case -2
                            fsFindORGANIZATION_ID = ""
                        Case -3
                            fsFindORGANIZATION_ID = " AND OrganizationeOrgID >0 "
                        Case -4
                            fsFindORGANIZATION_ID = " AND OrganizationeOrgID >=0 "
                        Case Else : fsFindORGANIZATION_ID = " AND OrganizationeOrgID = " & CStr(Value)
                    End Select

                Case eField.VoucherNo
                    Select Case Value
                        Case Is >= 0
                            fsFindORGANIZATION_ID = " AND VoucherOrgID = " & CStr(Value)
                        Case -2
                            fsFindORGANIZATION_ID = ""
                        Case -3
                            fsFindORGANIZATION_ID = " AND VoucherOrgID >0 "
                        Case -4
                            fsFindORGANIZATION_ID = " AND VoucherOrgID >=0 "
                        Case Else : fsFindORGANIZATION_ID = " AND VoucherOrgID = " & CStr(Value)
                    End Select

                Case Else
                    Select Case Value
                        Case Is >= 0
                            fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
                        Case -2
                            fsFindORGANIZATION_ID = ""
                        Case -3
                            fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                        Case -4
                            fsFindORGANIZATION_ID = " AND OrganizationID >=0 "
                        Case Else : fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
                    End Select

            End Select


        End Set
    End Property

    'find by single ShipORGANIZATION_ID
    Private fsFindShipOrgID As String
    <Category("_Find"), _
    Description("Find By Ship OrganizationID")> _
    Public WriteOnly Property FindByShipOrgID() As Integer
        Set(ByVal Value As Integer)

            ' Same mapping as FindByORGANIZATION_ID but with no -4 case, so -4 gives " AND
            ' ShipOrgID = -4".
            Select Case Value
                Case Is >= 0
                    fsFindShipOrgID = " AND ShipOrgID = " & CStr(Value)
                Case -2
                    fsFindShipOrgID = ""
                Case -3
                    fsFindShipOrgID = " AND ShipOrgID >0 "
                Case Else : fsFindShipOrgID = " AND ShipOrgID = " & CStr(Value)

            End Select

        End Set
    End Property

    'find by single BillORGANIZATION_ID
    Private fsFindBillOrgID As String
    <Category("_Find"), _
    Description("Find By Bill OrganizationID")> _
    Public WriteOnly Property FindByBillOrgID() As Integer
        Set(ByVal Value As Integer)

            ' Same mapping as FindByShipOrgID: -2 clears it, -3 gives ">0", and every other value
            ' is an equality test.
            Select Case Value
                Case Is >= 0
                    fsFindBillOrgID = " AND BillOrgID = " & CStr(Value)
                Case -2
                    fsFindBillOrgID = ""
                Case -3
                    fsFindBillOrgID = " AND BillOrgID >0 "
                Case Else : fsFindBillOrgID = " AND BillOrgID = " & CStr(Value)

            End Select

        End Set
    End Property

#End Region


#End Region

#Region " All Variables "

    ''' <summary>
    ''' Further find fragments with the fs prefix. Like the view fragments, they add nothing while
    ''' they are Nothing.
    ''' </summary>
    Private fsFindUnitID As String
    Private fsFindByMasterORGANIZATION_ID As String

    Private fsFindCurrencyID As String

    Private fsFindPersonID As String
    Private fsFindMasterPersonID As String

    Private fsFindCompanyID As String
    Private fsFindMasterCompanyID As String

    Private fsFindSupplierID As String
    Private fsFindCustomerID As String

    Private fsFindReportTypeID As String
    Private fsFindShowReport As String


    ''' <summary>
    ''' Integer settings kept beside their matching fs fragments.
    ''' </summary>
    Private iDiscon As Integer
    Private fsFindDiscon As String
    Private fsFindDisconMasters As String

    Private iExpired As Integer
    Private fsFindExpired As String

    Private iPrint As Integer
    Private fsFindPrint As String

    Private iDone As Integer
    Private fsFindDone As String

    Private iClear As Integer
    Private fsFindClear As String

    Private fsFindIntangibleItem As String
    Private fsFindChequeBook As String
    Private fsFindWebSite As String

    Private iToDebitCredit As Integer
    Private fsFindToDebitCredit As String

    Private iToReturn As Integer
    Private fsFindToReturn As String

    Private iToDispose As Integer
    Private fsFindToDispose As String

    Private iToReplace As Integer
    Private fsFindToReplace As String

    Private fsFindBill As String
    Private fsFindReceive As String


    'Calender
    Private fsFindDateAsAt As String
    Private fsFindPeriod As String

    ''' <summary>
    ''' Date values for the calendar fragments above.
    ''' </summary>
    Private _FindByDate As Date
    Private _FindFromDate As Date
    Private _FindTillDate As Date


    Private fsFindLicenseFor As String
    Private fsFindPersonGroup As String
    Private fsFindCompanyGroup As String
    ''' <summary>
    ''' Kept beside the group fragments as fs濾PersonGroup.
    ''' </summary>
    Private fs濾PersonGroup As String
    'Gourp
    Private fsFindItemGroup As String

    'ComboBox Proposition
    Private fsFindVoucherType As String

#End Region

End Class
