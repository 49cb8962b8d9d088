' Fills a combo box with name and greeting styles for one person, read from the
' vPerson_Incharge_Employee view. A caller first sets FindByPersonID, and optionally
' FindByMasterORGANIZATION_IDs, to build WHERE fragments, and then calls LoadPersonName. The load
' opens a SQL connection from the shared mdiBusinessSuite2 settings and lists sixteen strings, or
' generic greetings if there is no match or a failure. sLastText keeps the last selected text so
' that KeyUp can restore it when AllowEdit is False, which turns the box into a pick-only list.
Imports System.Data.SqlClient

Partial Public Class PersonNameComboBox

    Dim MDI As New mdiBusinessSuite2
    Private _ServerName As String
    Private _Mandatory As Boolean
    <System.ComponentModel.Description("Return whether the ComboBox is loading.")> _
    <System.ComponentModel.Category("_Return")> _
    Private _NotLoadNameStyle As Boolean = True

    <System.ComponentModel.Category("_Return")> _
    <System.ComponentModel.Description("Return whether the ComboBox is Blank.")> _
    Private _IsBlank As Boolean

    Private _AllowEdit As Boolean

    Dim sEagleControlString As String
    ''' <summary>
    ''' Set after each load and on each selection change, and read back by KeyUp to undo typing.
    ''' </summary>
    Dim sLastText As String

    Public Sub New()

        Me.InitializeComponent()
        ' Without this default, a load before FindByPersonID is set would produce an empty WHERE,
        ' and the _PersonID > 0 test would still send it to the generic list.
        Me.fsFindPersonID = " PersonID = 0 "

    End Sub

    Public Property Mandatory() As Boolean
        Get
            Return _Mandatory
        End Get
        Set(ByVal value As Boolean)
            Me._Mandatory = value
            If Me._Mandatory = True Then
                Me.BackColor = Color.LightYellow
            Else
                Me.BackColor = SystemColors.Window
            End If
        End Set
    End Property
    Public ReadOnly Property NotLoadNameStyle() As Boolean
        Get
            Return _NotLoadNameStyle
        End Get
    End Property
    Public ReadOnly Property IsBlank() As Boolean
        Get
            Return _IsBlank
        End Get
    End Property
    Public Property AllowEdit() As Boolean
        Get
            Return _AllowEdit
        End Get
        Set(ByVal value As Boolean)
            _AllowEdit = value
            If _AllowEdit = True Then
                ForeColor = SystemColors.WindowText
            Else
                ForeColor = Color.Blue
            End If
        End Set
    End Property

    Private Sub sbrLoadPersonName()

        ' An empty USER_ID selects Windows integrated security, LOCAL_ADMIN selects the sa login,
        ' and any other case uses the stored user and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
        End If

        Dim EagleControlConn As New SqlConnection(sEagleControlString)

        Try

            Dim EagleControlString As String

            ' If the organization filter was never set, the Nothing string joins as empty text.
            ' For example, PersonID 12 with organization 5 gives "WHERE  PersonID = 12 AND
            ' (BankOrgID = 5 OR ...)".
            EagleControlString = "SELECT DISTINCT FullName, FullNameIdentity, SaluteSurname, SaluteFullName, SurnameSalute, FullNameSalute, GivenName, GivenNameSurname, SurnameGivenName, GivenNameFullName " & _
            "FROM vPerson_Incharge_Employee WHERE " & fsFindPersonID & fsFindMasterORGANIZATION_ID

            Dim EagleControlCommand As New SqlCommand(EagleControlString, EagleControlConn)
            Dim EagleControlReader As SqlDataReader

            EagleControlConn.Open()

            EagleControlReader = EagleControlCommand.ExecuteReader()

            ' Because And does not short-circuit, Read runs even when _PersonID is 0 or below, and
            ' only the first row is used.
            If EagleControlReader.Read() And _PersonID > 0 Then

                With Me.Items
                    .Clear()
                    ' GetString throws on a NULL column, and that sends control to the Catch
                    ' block, which shows the generic list.
                    .Add(Trim(EagleControlReader.GetString(0)))
                    .Add(Trim(EagleControlReader.GetString(1)))
                    .Add(Trim(EagleControlReader.GetString(2)))
                    .Add(Trim(EagleControlReader.GetString(3)))
                    .Add(Trim(EagleControlReader.GetString(4)))
                    .Add(Trim(EagleControlReader.GetString(5)))
                    .Add(Trim(EagleControlReader.GetString(6)))
                    .Add(Trim(EagleControlReader.GetString(7)))
                    .Add(Trim(EagleControlReader.GetString(8)))
                    .Add(Trim(EagleControlReader.GetString(9)))

                    ' Columns 3, 6 and 7 are SaluteFullName, GivenName and GivenNameSurname, so
                    ' each gets an "Attention:" and a "Dear" form, for sixteen entries in all.
                    .Add(Trim("Attention: " & EagleControlReader.GetString(3)))
                    .Add(Trim("Attention: " & EagleControlReader.GetString(6)))
                    .Add(Trim("Attention: " & EagleControlReader.GetString(7)))
                    .Add(Trim("Dear " & EagleControlReader.GetString(3)))
                    .Add(Trim("Dear " & EagleControlReader.GetString(6)))
                    .Add(Trim("Dear " & EagleControlReader.GetString(7)))
                End With

            Else 'RecordSet is blank.

                With Me.Items
                    .Clear()
                    ' Blank padding keeps this list at sixteen entries, the same as the person
                    ' list, so positions match in both cases.
                    .Add("")
                    .Add("To whom may concern")
                    .Add("Dear Sir / Madam")
                    .Add("Dear Sir")
                    .Add("Dear Madam")
                    .Add("Dear Customer")
                    .Add("Dear Supplier")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                End With

            End If

            ' The first entry is selected and recorded as the last accepted text.
            Me.SelectedIndex = 0
            Me.sLastText = Me.Text

        Catch err As Exception

            ' The error is shown first, and then the box falls back to the generic greetings so
            ' that it is never left empty.
            MsgBox(err.Message)

            With Me.Items
                .Clear()
                .Add("")
                .Add("To whom may concern,")
                .Add("Dear Sir / Madam,")
                .Add("Dear Sir")
                .Add("Dear Madam")
                .Add("Dear Customer")
                .Add("Dear Supplier")
                .Add("")
                .Add("")
                .Add("")
                .Add("")
                .Add("")
                .Add("")
                .Add("")
                .Add("")
                .Add("")
            End With

            Me.SelectedIndex = 0
            Me.sLastText = Me.Text

        Finally

            ' Runs on both the success and the error path.
            EagleControlConn.Close()

        End Try

    End Sub

    Public Sub LoadPersonName()

        ' The flag is lowered for exactly the duration of the load.
        Me._NotLoadNameStyle = False
        sbrLoadPersonName()
        Me._NotLoadNameStyle = True

    End Sub

    Private Sub PersonNameComboBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' Any keystroke is undone on release by putting back the last selected or loaded text.
        If Me._AllowEdit = False Then
            Me.Text = Me.sLastText
        End If

    End Sub

    Private Sub PersonNameComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Me.sLastText = Me.Text
    End Sub

    Dim _PersonID As Integer

    Public WriteOnly Property FindByPersonID() As Integer
        Set(ByVal value As Integer)

            ' Kept so that the loader can treat IDs of 0 or below as no person.
            Me._PersonID = value

            Select Case value
                Case Else
                    ' The only branch is Case Else, so every value, including negatives, becomes
                    ' the filter.
                    Me.fsFindPersonID = " PersonID = " & value
            End Select

        End Set
    End Property

    Dim fsFindPersonID As String
    Dim fsFindMasterORGANIZATION_ID As String

    Public WriteOnly Property FindByMasterORGANIZATION_IDs() As Integer
        Set(ByVal value As Integer)
            Select Case value
                ' -2 removes the organization filter. Any other value keeps people tied to that
                ' organization through any of the four columns, and also people tied to none.
                Case Is = -2
                    fsFindMasterORGANIZATION_ID = ""
                Case Else
                    fsFindMasterORGANIZATION_ID = " AND (BankOrgID = " & value & _
                    " OR SupplierOrgID = " & value & _
                    " OR CustomerOrgID = " & value & " OR EmployeeOrgID = " & value & _
                    " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
            End Select
        End Set
    End Property

End Class
