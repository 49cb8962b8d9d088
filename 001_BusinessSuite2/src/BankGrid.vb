' Shows bank records, with their company and communication details, in a data grid and exposes the
' selected row through public fields. Callers set the FindBy and SortBy properties, which only
' store SQL fragments, and then call LoadBank. LoadBank builds a query on vBank_Communication,
' fills the table dtBank_Communication and binds a new DataView of it to the grid. The ViewBy
' properties then narrow that loaded view in memory straight away, without going back to the
' database. ShowColumn builds the table style, and TransferToVariable relies on its column order
' when it copies the current row into the pi, ps, pt and pb fields.
Imports System.Data.SqlClient

Partial Public Class BankGrid

    ''' <summary>
    ''' FindByDisconBank maps No to DisconBank = 0 and Yes to DisconBank = 1. None adds no
    ''' condition, so rows with either DisconBank value are kept.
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
    ''' <summary>
    ''' Chooses which group of columns ShowColumn widens. Every column is still added to the style,
    ''' and the ones not chosen stay at width 0.
    ''' </summary>
    Public Enum eGridStyle
        Particular_Auto
        Location_Auto
        Contact_Auto
    End Enum
    ''' <summary>
    ''' Each member maps to one ORDER BY clause in the SortBy setter. The sort applies on the next
    ''' LoadBank, not to rows already loaded.
    ''' </summary>
    Public Enum eSortOrder
        BankID
        BankID_DESC
        CompanyNameBranch
        CompanyNameBranch_DESC
    End Enum

    'Macro Variable
    Dim MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Number of rows in the loaded table, set by sbrFillBankGrid. The ViewBy filters do not change
    ''' it, so it can exceed the number of rows the grid shows.
    ''' </summary>
    Private iRowCount As Integer
    Private iRowIndex As Integer
    ''' <summary>
    ''' True at all times except while LoadBank runs sbrFillBankGrid, so code reading NotLoadDataSet
    ''' can tell that a reload is under way.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True '### ไม่ต้อง Load Dataset ขณะ Clieck choose Grid
    Private bDesign As Boolean

    'Gnerate Control String 
    Private sEagleControlString As String

    'Data View Local 
    Private dvBank As New DataView
    ''' <summary>
    ''' Holds the single table dtBank_Communication, which is cleared and refilled on each load. The
    ''' DataSet property returns this same object.
    ''' </summary>
    Private dsBank As New DataSet
    ''' <summary>
    ''' Pixels set aside for the row header when ShowColumn shares the remaining grid width among
    ''' the visible columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57

    'Dataset variable as Public for Using on Other Form 
    Public piAddressFormat As Integer

    ''' <summary>
    ''' Written only by TransferToVariable from the grid's current row. When there is no current
    ''' row, or its BankID cell is null, each field is reset to 0, an empty string or False.
    ''' </summary>
    Public piBankID As Integer
    Public piFieldID As Integer
    Public piCityID As Integer
    Public piStateID As Integer
    Public piCountryID As Integer
    Public piCompanyID As Integer
    Public piCommunicationID As Integer

    Public psCompanyCode As String
    Public psCompanyNameBranch As String
    Public psCompanyName As String
    Public psCompanyBranch As String
    Public psRegistrationNo As String
    Public ptPlace As String
    Public psPostalCode As String
    Public psCityName As String
    Public psStateName As String
    Public psCountryName As String
    Public psWebSite As String
    Public psPhoneNo As String
    Public psHandPhone As String
    Public psFaxNo As String
    Public psEmail As String
    Public ptBankNote As String
    Public ptCompanyNote As String
    Public ptMailAddress As String

    Public pbDisconBank As Boolean
    Public pbDisconCompany As Boolean

    'Property variable for Row Filter 
    Private fsFindBankID As String
    ''' <summary>
    ''' Appended in this order after fsFindBankID in the WHERE clause, and each starts with AND. A
    ''' fragment never set stays Nothing, which the &amp; operator joins as empty text, so it adds
    ''' no condition.
    ''' </summary>
    Private fsFindORGANIZATION_ID As String
    Private fsFindStateID As String
    Private fsFindCountryID As String
    Private fsFindDisconBank As String

    ''' <summary>
    ''' Joined into dvBank.RowFilter by sbrViewBank. vsFilterFieldID is never empty and comes first,
    ''' and the others begin with AND, so the joined expression always opens with a complete
    ''' condition.
    ''' </summary>
    Private vsFilterFieldID As String
    Private vsFilterCountryID As String
    Private vsFilterStateID As String
    Private vsFilterCompanyNameBranch As String

    ''' <summary>
    ''' ORDER BY text used by the SQL load. _SortBy only remembers the enum value for the SortBy
    ''' getter.
    ''' </summary>
    Private osSortBank As String


    Private _SortBy As eSortOrder '### osSort Text
    'Grid Style 
    Private GridStyle As String
    Private csColumn As String
    ''' <summary>
    ''' Last style passed to ShowColumn and returned by its getter.
    ''' </summary>
    Private _ShowColumn As eGridStyle

    ''' <summary>
    ''' Sets the defaults every query and view needs: a leading BankID condition so the WHERE clause
    ''' is never empty, an ascending BankID sort, and a FieldID filter that keeps rows with FieldID
    ''' of zero or more.
    ''' </summary>
    Sub New()
        InitializeComponent()

        Me.fsFindBankID = " BankID > 0 "
        Me.osSortBank = " BankID "
        Me.vsFilterFieldID = "FieldID >=0 "

    End Sub

    ''' <summary>
    ''' Reloads using the current FindBy and SortBy settings. The load gives dvBank a new view with
    ''' no RowFilter, so earlier ViewBy filters are not applied to the new rows until a ViewBy
    ''' property is set again.
    ''' </summary>
    Public Sub LoadBank()
        '### Load ProductDataSet and fill datagrid : 
        _NotLoadDataSet = False
        sbrFillBankGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' The public row fields are not refreshed on their own, so call this after the current row
    ''' changes.
    ''' </summary>
    Public Sub TransferToVariable()
        '### Transfer Data from dataset to Propertise value
        sbrTransferToVariable()
    End Sub


#Region " Property "
    Public ReadOnly Property RowCount() As Integer
        '### Read Only
        Get
            Return iRowCount
        End Get
    End Property

    Public ReadOnly Property RowIndex() As Integer
        '### Read Only 
        Get
            Return iRowIndex
        End Get
    End Property

    Public ReadOnly Property DataSet() As DataSet
        '### Read Only 
        Get
            Return dsBank
        End Get
    End Property

    Public ReadOnly Property NotLoadDataSet() As Boolean
        '### Clieck Choose Datagrid
        '### Read Only 
        Get
            Return _NotLoadDataSet
        End Get
    End Property
    ''' <summary>
    ''' Only bDesign is stored: No clears it and Yes sets it.
    ''' </summary>
    Public WriteOnly Property Designing() As eDesign
        '### Design Time / Real Time
        Set(ByVal value As eDesign)
            If value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property
#End Region

#Region " Sub "
    ''' <summary>
    ''' Builds the connection string and query, then replaces the grid's contents. A failure inside
    ''' the Try leaves the grid unbound, because DataSource is set to Nothing before the fill.
    ''' </summary>
    Private Sub sbrFillBankGrid()

        Dim sCommand As String
        Dim sbrEagleControlAdapter As SqlDataAdapter

        ' An empty USER_ID selects Windows integrated security. Otherwise LOCAL_ADMIN chooses
        ' between the sa login with SA_PASSWORD and the user's own USER_ID and PASSWORD.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            If mdiBusinessSuite2.LOCAL_ADMIN = True Then
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
            Else
                sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
            End If

        End If

        Dim sbrEagleSqlConnection As New SqlConnection(sEagleControlString)

        ' With the default settings the query reads SELECT * FROM vBank_Communication WHERE
        ' BankID > 0  ORDER BY  BankID . After FindByCountryID = 7 and SortBy =
        ' CompanyNameBranch_DESC it reads ... WHERE  BankID > 0  AND CountryID = 7  ORDER BY
        ' CompanyNameBranch DESC .
        Try
            'Load Dataset 
            sCommand = "SELECT * FROM vBank_Communication WHERE " _
                    & (fsFindBankID) _
                    & (Me.fsFindORGANIZATION_ID) _
                    & (Me.fsFindStateID) _
                    & (Me.fsFindCountryID) _
                    & (Me.fsFindDisconBank) _
                    & " ORDER BY " & Me.osSortBank

            sbrEagleControlAdapter = New SqlDataAdapter(sCommand, sbrEagleSqlConnection)
            ' The grid is unbound before the table is cleared and bound again only to the new view
            ' at the end.
            Me.DataSource = Nothing
            ' Clear removes the rows but keeps the table, so Fill loads into the existing
            ' dtBank_Communication table instead of adding a second one.
            dsBank.Clear()
            Me.iRowCount = 0
            ' This table name must match the MappingName of the style ShowColumn builds, or the
            ' grid falls back to its default columns.
            sbrEagleControlAdapter.Fill(dsBank, "dtBank_Communication")
            Me.iRowCount = dsBank.Tables("dtBank_Communication").Rows.Count
            '### Load DataView 
            dvBank = New DataView(dsBank.Tables("dtBank_Communication"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvBank.AllowNew = False
            Me.DataSource = dvBank

        Catch ex As Exception
            ' The error is shown and not rethrown. The table was already cleared above, and
            ' iRowCount is 0.
            MsgBox(ex.Message)

        Finally
            ' Runs whether or not the load succeeded.
            sbrEagleSqlConnection.Close()
        End Try


    End Sub


    ''' <summary>
    ''' Copies the grid's current row into the public fields. The row is addressed by its position
    ''' in the filtered and sorted view through Me.Item.
    ''' </summary>
    Private Sub sbrTransferToVariable()
        iRowIndex = Me.CurrentRowIndex
        If iRowIndex >= 0 Then


            ' Column 0 is BankID; when it is null the row is treated as empty. Indexes 0 to 27
            ' follow the order in which ShowColumn adds its column styles, from BankID at 0 to
            ' DisconCompany at 27.
            If IsDBNull(Me.Item(iRowIndex, 0)) = False Then
                '### Point 
                Select Case Me._ShowColumn

                    Case eGridStyle.Particular_Auto
                    Case eGridStyle.Contact_Auto

                    Case eGridStyle.Location_Auto
                End Select


                '###
                piBankID = Me.Item(iRowIndex, 0)
                piFieldID = Me.Item(iRowIndex, 1)
                piCityID = Me.Item(iRowIndex, 2)
                piStateID = Me.Item(iRowIndex, 3)
                piCountryID = Me.Item(iRowIndex, 4)
                piCompanyID = Me.Item(iRowIndex, 5)
                piCommunicationID = Me.Item(iRowIndex, 6)

                psCompanyNameBranch = Me.Item(iRowIndex, 7)
                psCompanyName = Me.Item(iRowIndex, 8)
                psCompanyBranch = Me.Item(iRowIndex, 9)
                psCompanyCode = Me.Item(iRowIndex, 10)
                psRegistrationNo = Me.Item(iRowIndex, 11)

                ptPlace = Me.Item(iRowIndex, 12)
                psPostalCode = Me.Item(iRowIndex, 13)
                psCityName = Me.Item(iRowIndex, 14)
                psStateName = Me.Item(iRowIndex, 15)
                psCountryName = Me.Item(iRowIndex, 16)
                psWebSite = Me.Item(iRowIndex, 17)
                psPhoneNo = Me.Item(iRowIndex, 18)
                psHandPhone = Me.Item(iRowIndex, 19)
                psFaxNo = Me.Item(iRowIndex, 20)
                psEmail = Me.Item(iRowIndex, 21)
                ptBankNote = Me.Item(iRowIndex, 22)
                ptCompanyNote = Me.Item(iRowIndex, 23)
                ptMailAddress = Me.Item(iRowIndex, 24)
                piAddressFormat = Me.Item(iRowIndex, 25)

                pbDisconBank = Me.Item(iRowIndex, 26)
                pbDisconCompany = Me.Item(iRowIndex, 27)

            Else
                ' The same reset as the no-row branch below, so callers see identical values for a
                ' null BankID and for no current row.
                piBankID = 0
                piFieldID = 0
                piCityID = 0
                piStateID = 0
                piCountryID = 0
                piCompanyID = 0
                piCommunicationID = 0

                psCompanyNameBranch = ""
                psCompanyName = ""
                psCompanyBranch = ""
                psCompanyCode = ""
                psRegistrationNo = ""

                ptPlace = ""
                psPostalCode = ""
                psCityName = ""
                psStateName = ""
                psCountryName = ""
                psWebSite = ""
                psPhoneNo = ""
                psHandPhone = ""
                psFaxNo = ""
                psEmail = ""
                ptBankNote = ""
                ptCompanyNote = ""
                ptMailAddress = ""
                piAddressFormat = 0

                pbDisconBank = False
                pbDisconCompany = False

            End If

        Else


            ' CurrentRowIndex is below 0 when the grid has no current row, for example after a
            ' load that returned no rows.
            piBankID = 0
            piFieldID = 0
            piCityID = 0
            piStateID = 0
            piCountryID = 0
            piCompanyID = 0
            piCommunicationID = 0

            psCompanyNameBranch = ""
            psCompanyName = ""
            psCompanyBranch = ""
            psCompanyCode = ""
            psRegistrationNo = ""

            ptPlace = ""
            psPostalCode = ""
            psCityName = ""
            psStateName = ""
            psCountryName = ""
            psWebSite = ""
            psPhoneNo = ""
            psHandPhone = ""
            psFaxNo = ""
            psEmail = ""
            ptBankNote = ""
            ptCompanyNote = ""
            ptMailAddress = ""
            piAddressFormat = 0

            pbDisconBank = False
            pbDisconCompany = False

        End If

    End Sub


    ''' <summary>
    ''' Applies the four vsFilter parts to dvBank together. It returns early when the joined filter
    ''' already equals the view's RowFilter and the grid is bound to dvBank, so setting a ViewBy
    ''' property to its current value does not rebind the grid.
    ''' </summary>
    Private Sub sbrViewBank()
        If dvBank.RowFilter = Me.vsFilterFieldID & Me.vsFilterCountryID & Me.vsFilterStateID & Me.vsFilterCompanyNameBranch AndAlso Me.DataSource Is dvBank Then Exit Sub
        Me.DataSource = Nothing
        ' With ViewByCountryID = 5 and ViewByCompanyNameBranch = Main, the filter reads  FieldID
        ' >=0  AND CountryID = 5  AND CompanyNameBranch LIKE '%Main%' .
        dvBank.RowFilter = Me.vsFilterFieldID _
                         & Me.vsFilterCountryID _
                         & Me.vsFilterStateID _
                         & Me.vsFilterCompanyNameBranch

        ' Rebinding here also attaches dvBank when the grid was showing nothing.
        Me.DataSource = dvBank
    End Sub

#End Region

#Region " FIND "
    '[00A][08/02/04]
    Public WriteOnly Property FindByBankID() As Integer
        Set(ByVal value As Integer)
            ' 0 keeps every bank with a positive BankID, -2 selects only BankID 0 and -3 allows
            ' zero or above. Any other value, including -1, matches that exact BankID. The change
            ' takes effect on the next LoadBank.
            Select Case value
                Case 0
                    Me.fsFindBankID = " BankID > 0 "
                Case -2
                    Me.fsFindBankID = " BankID = 0 "
                Case -3
                    Me.fsFindBankID = " BankID >= 0 "
                    '[PARAMETER]
                Case Else
                    Me.fsFindBankID = " BankID = " & value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Case Is >= 0 is tested first, so 0 means OrganizationID = 0 exactly. -2 drops the
            ' condition, -3 requires a positive id and -4 allows zero or above. Any other
            ' negative, such as -1, becomes an exact match on that value.
            Select Case Value
                Case Is >= 0
                    Me.fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
                Case -2
                    Me.fsFindORGANIZATION_ID = ""
                Case -3
                    Me.fsFindORGANIZATION_ID = " AND OrganizationID >0 "
                Case -4
                    Me.fsFindORGANIZATION_ID = " AND OrganizationID >=0 "
                Case Else
                    Me.fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByStateID() As Integer
        Set(ByVal Value As Integer)
            ' Here 0 means no condition, unlike FindByBankID, where 0 means BankID > 0. -2 selects
            ' StateID 0, -3 any positive StateID, and other values an exact match.
            Select Case Value
                Case 0
                    Me.fsFindStateID = ""
                Case -2
                    Me.fsFindStateID = " AND StateID =0 "
                Case -3
                    Me.fsFindStateID = " AND StateID >0 "
                Case Else
                    Me.fsFindStateID = " AND StateID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByCountryID() As Integer
        Set(ByVal Value As Integer)
            ' Same mapping as FindByStateID, on CountryID. It applies on the next LoadBank.
            Select Case Value
                Case 0
                    Me.fsFindCountryID = ""
                Case -2
                    Me.fsFindCountryID = " AND CountryID =0 "
                Case -3
                    Me.fsFindCountryID = " AND CountryID >0 "
                Case Else
                    Me.fsFindCountryID = " AND CountryID = " & Value
            End Select

        End Set
    End Property

    Public WriteOnly Property FindByDisconBank() As eBoolean
        Set(ByVal Value As eBoolean)
            ' eBoolean.None, and any value outside the enum, clears the condition.
            Select Case Value

                Case eBoolean.No
                    Me.fsFindDisconBank = " AND DisconBank = 0 "
                Case eBoolean.Yes
                    Me.fsFindDisconBank = " AND DisconBank = 1 "

                Case Else
                    Me.fsFindDisconBank = ""
            End Select

        End Set
    End Property

#End Region

#Region "VIEW DATASET "
    ' [01A][25/05/04]
    Public WriteOnly Property ViewByFieldID() As Integer
        Set(ByVal Value As Integer)
            ' Unlike the FindBy setters, each ViewBy setter filters the rows already loaded and
            ' applies at once through sbrViewBank. Zero or a negative value resets this part to
            ' FieldID >=0 rather than to an empty string, because it leads the joined RowFilter.
            If Value > 0 Then
                Me.vsFilterFieldID = " FieldID = " & Value.ToString
            Else
                Me.vsFilterFieldID = " FieldID >=0 "
            End If
            sbrViewBank()

        End Set
    End Property

    '[02A][07/07/2004]
    Public WriteOnly Property ViewByCountryID() As Integer

        Set(ByVal Value As Integer)
            ' Zero or a negative value removes the country condition. For 5 the part becomes  AND
            ' CountryID = 5 .
            If Value > 0 Then
                Me.vsFilterCountryID = " AND CountryID = " & Value.ToString
            Else
                Me.vsFilterCountryID = ""
            End If
            sbrViewBank()

        End Set
    End Property

    '[03A][07/07/2004]
    Public WriteOnly Property ViewByStateID() As Integer

        Set(ByVal Value As Integer)
            ' Same rule as ViewByCountryID, applied to StateID.
            If Value > 0 Then
                Me.vsFilterStateID = " AND StateID = " & Value.ToString
            Else
                Me.vsFilterStateID = ""
            End If
            sbrViewBank()

        End Set
    End Property
    '[05A][13/07/2004]
    Public WriteOnly Property ViewByCompanyNameBranch() As String
        Set(ByVal Value As String)
            ' Matches the text anywhere in CompanyNameBranch. Single quotes are doubled, and each
            ' [, ], * or % is wrapped in brackets so LIKE treats it as a literal. For example,
            ' O'Neil 50% becomes LIKE '%O''Neil 50[%]%'.
            If Not Value = "" Then
                Me.vsFilterCompanyNameBranch = " AND CompanyNameBranch LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                Me.vsFilterCompanyNameBranch = ""
            End If
            sbrViewBank()

        End Set
    End Property

#End Region

#Region " Sort "
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            Me._SortBy = Value

            ' Only changes the ORDER BY text for the next LoadBank. A value outside the four
            ' members is stored in _SortBy but leaves osSortBank as it was.
            Select Case Value
                Case eSortOrder.BankID
                    Me.osSortBank = " BankID "
                Case eSortOrder.BankID_DESC
                    Me.osSortBank = " BankID DESC "
                Case eSortOrder.CompanyNameBranch
                    Me.osSortBank = " CompanyNameBranch "
                Case eSortOrder.CompanyNameBranch_DESC
                    Me.osSortBank = " CompanyNameBranch DESC "
            End Select

        End Set
    End Property

#End Region

    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            Me._ShowColumn = Value
            Me.TableStyles.Clear()

            Dim tsBank As New DataGridTableStyle
            With tsBank
                ' Must equal the table name filled in sbrFillBankGrid, or the grid ignores this
                ' style.
                .MappingName = "dtBank_Communication"
                .AlternatingBackColor = System.Drawing.Color.WhiteSmoke
            End With

            ' Key columns stay at width 0 in every style, but they are still added because
            ' sbrTransferToVariable reads them by column position.
            Dim HiddenBankID As New DataGridTextBoxColumn
            With HiddenBankID
                .MappingName = "BankID"
                .HeaderText = "BnkID"
                .Width = 0
            End With

            Dim HiddenFieldID As New DataGridTextBoxColumn
            With HiddenFieldID
                .MappingName = "FieldID"
                .HeaderText = "FieID"
                .Width = 0
            End With

            Dim HiddenCompanyID As New DataGridTextBoxColumn
            With HiddenCompanyID
                .MappingName = "CompanyID"
                .HeaderText = "ComID"
                .Width = 0
            End With

            Dim HiddenCommunicationID As New DataGridTextBoxColumn
            With HiddenCommunicationID
                .MappingName = "CommunicationID"
                .HeaderText = "CmmID"
                .Width = 0
            End With

            Dim HiddenCityID As New DataGridTextBoxColumn
            With HiddenCityID
                .MappingName = "CityID"
                .HeaderText = "CtyID"
                .Width = 0
            End With

            Dim HiddenStateID As New DataGridTextBoxColumn
            With HiddenStateID
                .MappingName = "StateID"
                .HeaderText = "StaID"
                .Width = 0
            End With

            Dim HiddenCountryID As New DataGridTextBoxColumn
            With HiddenCountryID
                .MappingName = "CountryID"
                .HeaderText = "CouID"
                .Width = 0
            End With

            '===========================================================
            '     COLUMN
            '===========================================================

            Dim colCompanyNameBranch As New DataGridTextBoxColumn
            With colCompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With

            Dim colCompanyCode As New DataGridTextBoxColumn
            With colCompanyCode
                .MappingName = "CompanyCode"
                .HeaderText = "Code"
                .Width = 0
            End With

            Dim colCompanyName As New DataGridTextBoxColumn
            With colCompanyName
                .MappingName = "CompanyName"
                .HeaderText = "Company Name"
                .Width = 0
            End With

            Dim colCompanyBranch As New DataGridTextBoxColumn
            With colCompanyBranch
                .MappingName = "CompanyBranch"
                .HeaderText = "Branch / Division"
                .Width = 0
            End With

            Dim colRegistrationNo As New DataGridTextBoxColumn
            With colRegistrationNo
                .MappingName = "RegistrationNo"
                .HeaderText = "Reg. No"
                .Width = 0
            End With

            Dim colPlace As New DataGridTextBoxColumn
            With colPlace
                .MappingName = "Place"

                .HeaderText = "Place"
                .Width = 0
            End With

            Dim colPostalCode As New DataGridTextBoxColumn
            With colPostalCode
                .MappingName = "PostalCode"
                .HeaderText = "P.Code"
                .Width = 0
            End With

            Dim colCityName As New DataGridTextBoxColumn
            With colCityName
                .MappingName = "CityName"

                .HeaderText = "City"
                .Width = 0
            End With

            Dim colStateName As New DataGridTextBoxColumn
            With colStateName
                .MappingName = "StateName"
                .HeaderText = "State"
                .Width = 0
            End With

            Dim colCountryName As New DataGridTextBoxColumn
            With colCountryName
                .MappingName = "CountryName"

                .HeaderText = "Country"
                .Width = 0
            End With

            Dim colPhoneNo As New DataGridTextBoxColumn
            With colPhoneNo
                .MappingName = "PhoneNo"

                .HeaderText = "Tel No"
                .Width = 0
            End With

            Dim colFaxNo As New DataGridTextBoxColumn
            With colFaxNo
                .MappingName = "FaxNo"

                .HeaderText = "Fax No"
                .Width = 0
            End With

            Dim colEmail As New DataGridTextBoxColumn
            With colEmail
                .MappingName = "Email"

                .HeaderText = "Email"
                .Width = 0
            End With

            Dim colHandPhone As New DataGridTextBoxColumn
            With colHandPhone
                .MappingName = "HandPhone"

                .HeaderText = "Hand Phone"
                .Width = 0
            End With

            Dim colWebSite As New DataGridTextBoxColumn
            With colWebSite
                .MappingName = "WebSite"
                .HeaderText = "Web Site"
                .Width = 0
            End With

            Dim colBankNote As New DataGridTextBoxColumn
            With colBankNote
                .MappingName = "BankNote"

                .HeaderText = "Note"
                .Width = 0
            End With


            Dim colCompanyNote As New DataGridTextBoxColumn
            With colCompanyNote
                .MappingName = "CompanyNote"
                .HeaderText = "Note"
                .Width = 0
            End With


            Dim colMailAddress As New DataGridTextBoxColumn
            With colMailAddress
                .MappingName = "MailAddress"
                .HeaderText = "Mailing Address"
                .Width = 0
            End With


            Dim colAddressFormat As New DataGridTextBoxColumn
            With colAddressFormat
                .MappingName = "AddressFormat"
                .HeaderText = "Fmt"
                .Width = 0
            End With

            Dim colDisconBank As New DataGridBoolColumn
            With colDisconBank
                .MappingName = "DisconBank"
                .HeaderText = "Discon"
                .Width = 0
            End With

            Dim colDisconCompany As New DataGridBoolColumn
            With colDisconCompany
                .MappingName = "DisconCompany"
                .HeaderText = "Discon"
                .Width = 0
            End With


            With tsBank.GridColumnStyles

                Select Case _ShowColumn

                    Case eGridStyle.Particular_Auto

                        '### Name
                        colCompanyName.Width = 240
                        ' CompanyName takes 240 and DisconBank takes 40, and the rest after the
                        ' row header is split 40/20/40. For Me.Width = 937 the rest is 937 - 57 -
                        ' 280 = 600, giving Branch 240, Code 120 and Note 240. Each Double result
                        ' is rounded to Integer when assigned.
                        colCompanyBranch.Width = (Me.Width - (Me.iRowHeaderWidth) - 280) * 0.4
                        colCompanyCode.Width = (Me.Width - (Me.iRowHeaderWidth) - 280) * 0.2
                        colBankNote.Width = (Me.Width - (Me.iRowHeaderWidth) - 280) * 0.4
                        With colDisconBank
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With


                    Case eGridStyle.Location_Auto
                        '### Name
                        colCompanyName.Width = 240
                        ' What remains after the row header and 240 for CompanyName is split
                        ' 30/10/20/20/20. For Me.Width = 797 the rest is 500, giving Place 150,
                        ' PostalCode 50, and City, State and Country 100 each.
                        colPlace.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.3
                        colPostalCode.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.1
                        colCityName.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.2
                        colStateName.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.2
                        colCountryName.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.2

                    Case eGridStyle.Contact_Auto
                        '### Name
                        colCompanyName.Width = 240
                        ' The same remainder is shared 25/15/25/15/20 across phone, fax, email,
                        ' hand phone and web site. The shares add up to the whole remainder, as in
                        ' the other two styles.
                        colPhoneNo.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.25
                        colFaxNo.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.15
                        colEmail.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.25
                        colHandPhone.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.15
                        colWebSite.Width = (Me.Width - (Me.iRowHeaderWidth) - 240) * 0.2

                End Select

                ' This Add order sets the positions 0 to 27 that sbrTransferToVariable reads by
                ' index, so adding or moving a column here means changing the indexes there as
                ' well.
                .Add(HiddenBankID)
                .Add(HiddenFieldID)
                .Add(HiddenCityID)
                .Add(HiddenStateID)
                .Add(HiddenCountryID)
                .Add(HiddenCompanyID)
                .Add(HiddenCommunicationID)
                .Add(colCompanyNameBranch)
                .Add(colCompanyName)
                .Add(colCompanyBranch)
                .Add(colCompanyCode)
                .Add(colRegistrationNo)
                .Add(colPlace)
                .Add(colPostalCode)
                .Add(colCityName)
                .Add(colStateName)
                .Add(colCountryName)
                .Add(colWebSite)
                .Add(colPhoneNo)
                .Add(colHandPhone)
                .Add(colFaxNo)
                .Add(colEmail)
                .Add(colBankNote)
                .Add(colCompanyNote)
                .Add(colMailAddress)
                .Add(colAddressFormat)
                .Add(colDisconBank)
                .Add(colDisconCompany)

            End With

            ' The Clear at the top of the setter leaves this as the only style, so repeated calls
            ' do not stack styles.
            Me.TableStyles.Add(tsBank)

        End Set

    End Property
End Class
