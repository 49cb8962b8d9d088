Imports System.DBNull
Imports System.Net
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports NebulaClassLibrary
Imports RalleTro
Imports BusinessSuite2.mdiBusinessSuite2

''' <summary>
''' Login form that chooses between an administrator login (Local Admin or Exclusive) and a database
''' login. On success it writes the shared globals and sets rbAuthenticated before closing itself,
''' so the caller reads rbAuthenticated and rsFullName once the form has closed.
''' </summary>
Public Class frmLogin

    Inherits System.Windows.Forms.Form

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Loop variables for the tooltip walk in sbrControlSetting and sbrScanControl; each iteration
    ''' assigns them from the enumerator before use, so a nested call overwriting ctlContainer does
    ''' not disturb the outer loop.
    ''' </summary>
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Values typed before a login box was checked, saved by chkLocalAdminLogin_CheckedChanged and
    ''' put back when both boxes are unchecked again.
    ''' </summary>
    Private sLastComputerName As String
    Private sLastUserID As String
    Private sLastPassword As String

    ''' <summary>
    ''' Set only in sbrApplyConfig and never reset; when True the computer box is kept read-only and
    ''' holds this machine's name.
    ''' </summary>
    Private bNotSupportNetwork As Boolean

    ''' <summary>
    ''' Outputs for the caller: rsFullName is filled only on a database login, and rbAuthenticated
    ''' is True only after a successful login path.
    ''' </summary>
    Friend rsFullName As String
    Friend rbAuthenticated As Boolean 'return back Authenticated

    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Must run before anything that reads bNotSupportNetwork, because Load and the checkbox
    ''' handler both branch on it.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
        End With

        If Not clsNebula.檢已安裝場合_是視窗行政官(INSTANCE_NAME) Then
            chkLocalAdminLogin.Visible = False
            chkExclusiveLogin.Visible = False
        End If

        ' Or rather than OrElse, so all four CStr lookups are evaluated; any one match blocks
        ' network logins.
        If CStr(CONFIG_HASHTABLE("Edition")) = "Basic" Or
         CStr(CONFIG_HASHTABLE("License")) = "Cancelled" Or
         CStr(CONFIG_HASHTABLE("License")) = "Suspended" Or
         CStr(CONFIG_HASHTABLE("License")) = "Expired" Then
            bNotSupportNetwork = True
        End If

        If bNotSupportNetwork Then
            txtComputer.BackColor = SystemColors.Control
            txtComputer.ReadOnly = True
            lnkTutorial.Visible = False
        Else
            txtComputer.BackColor = Color.LightYellow
            txtComputer.ReadOnly = False
            lnkTutorial.Visible = True
        End If
        clsMDI.HelpTipDataSet = HELPTIP_DATASET
        clsEagle.APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
    End Sub

    Private Sub sbrControlSetting()

        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets a translated help tooltip on the control, then recurses into its children only when its
    ''' exact runtime type is in clsMDI.ContainerType; Array.IndexOf compares Type objects, so
    ''' subclasses of a listed type are not walked.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

    Private Sub sbrApplyParameter()
        ' Restores the last saved control values for the current Windows user, including
        ' chkRememberMe, which Load checks right after this call.
        clsMDI.用表格物件最後設定值(Environment.UserName, Me, "", "", PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Keys combine the Windows user, form name and control name. With Remember me off, the
    ''' computer entry becomes this machine's name and the user and password entries become empty
    ''' strings, replacing any older saved values. The whole table is then written to
    ''' PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, chkRememberMe.Name, ""), chkRememberMe.Checked)

            If chkRememberMe.Checked Then
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, txtComputer.Name, ""), txtComputer.Text)
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, txtUserName.Name, ""), txtUserName.Text)
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, txtPassword.Name, ""), txtPassword.Text)
            Else
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, txtComputer.Name, ""), SystemInformation.ComputerName)
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, txtUserName.Name, ""), "")
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(Environment.UserName, Me.Name, txtPassword.Name, ""), "")
            End If

            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyConfig()

        If SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        txtComputer.Text = SystemInformation.ComputerName
        ' Reset on every load; only the administrator branch of btnLogin_Click sets it back to
        ' True.
        EXCLUSIVE = False 'initial to False

        ' Each later step may overwrite the computer name set above: the restored parameters
        ' first, then the Demo fill, then the lock to this machine when networking is unsupported.
        If Not INSTANCE_NAME = "" Then
            sbrApplyParameter()

            ' Demo credentials are used only when the restored Remember me box is unchecked, so
            ' saved entries take priority.
            If CBool(CONFIG_HASHTABLE("Demo")) And Not chkRememberMe.Checked Then
                txtComputer.Text = SystemInformation.ComputerName
                txtUserName.Text = "Demo"
                txtPassword.Text = "Demo"
            End If

            If bNotSupportNetwork Then
                txtComputer.Text = SystemInformation.ComputerName
            End If
        End If

        sbrDataGuard()

    End Sub

    ''' <summary>
    ''' For Basic and Standard editions ORGANIZATION_ID is zeroed on every close, including right
    ''' after a database login has set it.
    ''' </summary>
    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If CStr(CONFIG_HASHTABLE("Edition")) = "Basic" Or CStr(CONFIG_HASHTABLE("Edition")) = "Standard" Then
            ORGANIZATION_ID = 0
        End If

    End Sub

    ''' <summary>
    ''' Shared by both login boxes. Checking one unchecks the other, which raises this handler again
    ''' with the other box as sender; both runs take the locked branch because one box is still
    ''' checked.
    ''' </summary>
    Private Sub chkLocalAdminLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLocalAdminLogin.CheckedChanged, chkExclusiveLogin.CheckedChanged

        If chkLocalAdminLogin.Checked Or chkExclusiveLogin.Checked Then

            With txtComputer
                ' Tests txtUserName.ReadOnly, which only this handler sets, so the computer name
                ' is still saved when bNotSupportNetwork has already made txtComputer read-only. A
                ' second check does not overwrite the saved values with blanks.
                If Not txtUserName.ReadOnly Then sLastComputerName = .Text
                .Text = System.Windows.Forms.SystemInformation.ComputerName
                .BackColor = SystemColors.Control
                .ReadOnly = True
            End With

            With txtUserName
                If Not .ReadOnly Then sLastUserID = .Text
                .ResetText()
                .BackColor = SystemColors.Control
                .ReadOnly = True
            End With

            With txtPassword
                If Not .ReadOnly Then sLastPassword = .Text
                .ResetText()
                .BackColor = SystemColors.Control
                .ReadOnly = True
            End With

            If sender Is chkLocalAdminLogin AndAlso chkLocalAdminLogin.Checked Then
                chkExclusiveLogin.Checked = False
            End If

            If sender Is chkExclusiveLogin Then
                If chkExclusiveLogin.Checked Then
                    chkLocalAdminLogin.Checked = False
                End If
            End If


        Else

            With txtComputer
                ' With networking unsupported, the computer box returns to this machine's name
                ' instead of the saved text.
                If bNotSupportNetwork Then
                    .Text = SystemInformation.ComputerName
                    .BackColor = SystemColors.Control
                    .ReadOnly = True
                Else
                    .Text = sLastComputerName
                    .BackColor = Color.LightYellow
                    .ReadOnly = False
                End If
            End With

            With txtUserName
                .Text = sLastUserID
                .BackColor = Color.LightYellow
                .ReadOnly = False
            End With

            With txtPassword
                .Text = sLastPassword
                .BackColor = Color.LightYellow
                .ReadOnly = False
            End With
        End If

        ' Only warns; the box stays checked and btnLogin_Click checks administrator rights itself.
        If sender Is chkLocalAdminLogin AndAlso (Not IS_ADMINISTRATOR And chkLocalAdminLogin.Checked) Then
            MsgBox("Please run this program as Adminitrator to login as Local Administrator.")
        End If

        If sender Is chkExclusiveLogin AndAlso (Not IS_ADMINISTRATOR And chkExclusiveLogin.Checked) Then
            MsgBox("Please run this program as Adminitrator to login exclusively, in order could Manage Database.")
        End If

        sbrDataGuard()

    End Sub


    Private Sub txtUserNamePassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged, txtPassword.TextChanged, txtComputer.TextChanged
        sbrDataGuard()
    End Sub


    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            System.Diagnostics.Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=148")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=148' with other browser")
        End Try

    End Sub

    ''' <summary>
    ''' Both paths reset the identity globals first, so a failed attempt leaves no identity from an
    ''' earlier login.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        If chkLocalAdminLogin.Checked Or chkExclusiveLogin.Checked Then 'Local Computer Administrator login
            EMPLOYEE_ID = 0
            ORGANIZATION_ID = 0
            LOGIN_PERSON_ID = 0
            DESIGN = False

            If clsNebula.查是作業系統行政官() Then 'Administrator Passed
                ' The computer box is locked to this machine's name here. For example, with PC1
                ' and an INSTANCE_NAME of \INST, SERVER_NAME becomes PC1\INST.
                SERVER_NAME = txtComputer.Text & INSTANCE_NAME
                LOCAL_ADMIN = True
                RIGHT_PERSONNEL_DEPT = True
                rbAuthenticated = True

                EXCLUSIVE = chkExclusiveLogin.Checked

                Me.Close()
            Else
                LOCAL_ADMIN = False
                RIGHT_PERSONNEL_DEPT = False
                rbAuthenticated = False

                MsgBox("'" & SystemInformation.UserName & "' is NOT Adminstrator for '" & SystemInformation.ComputerName & "'", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Administrator Login Failed")
            End If
        Else

            LOCAL_ADMIN = False
            EMPLOYEE_ID = 0
            ORGANIZATION_ID = 0
            LOGIN_PERSON_ID = 0

            RIGHT_PERSONNEL_DEPT = False
            rbAuthenticated = False
            DESIGN = False

            Try
                With clsEagle
                    ' Reads the login as sa against the typed computer plus instance; results come
                    ' back through clsEagle's pb, pi and ps properties.
                    .讀用戶登入(txtComputer.Text & INSTANCE_NAME, DATABASE, "sa", SA_PASSWORD, txtUserName.Text, txtPassword.Text)
                    If .pbDataRead Then

                        ' The typed name is trimmed and compared case-insensitively to this
                        ' machine's name; any other name requires pbAllowRemote.
                        If Trim(txtComputer.Text).ToLower <> SystemInformation.ComputerName.ToLower And Not .pbAllowRemote Then
                            MsgBox("Business Suite at '" & txtComputer.Text & "' does not support network", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Login Failed")
                        Else
                            SERVER_NAME = txtComputer.Text & INSTANCE_NAME

                            ORGANIZATION_ID = .piOrganizationID
                            LOGIN_PERSON_ID = .piPersonID
                            RIGHT_PERSONNEL_DEPT = .pbPersonnelDept

                            ' clsEagle switches from the sa credentials to the application
                            ' credentials for the new SERVER_NAME, so the EMPLOYEE_ID lookup that
                            ' follows uses them.
                            .ServerName = SERVER_NAME
                            .Database = DATABASE
                            .UserID = USER_ID
                            .Password = PASSWORD

                            EMPLOYEE_ID = .取證_依證(EagleClass.eTable.EMPLOYEE, LOGIN_PERSON_ID, ORGANIZATION_ID, EagleClass.eGetInteger.EMPLOYEE_ID)

                            rsFullName = .psFullName
                            rbAuthenticated = True

                            DESIGN = False
                            ' Login values are saved only after a successful database login, never
                            ' after an administrator login.
                            sbrSaveParameter()
                            Me.Close()
                        End If
                    Else
                        MsgBox("'" & txtUserName.Text & "' does not existed or password incorrect, please consult administrator", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Login Failed")
                    End If
                End With
            Catch ex As Exception
                ' Any exception is shown and rbAuthenticated stays False.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Login Failed")
            End Try

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when the trimmed computer text equals the string form of any address of this
    ''' host; it returns False otherwise. The host entry is resolved again on each pass.
    ''' </summary>
    Private Function fxIPAddressSame() As Boolean
        Dim iCount As Integer

        For iCount = 0 To DNS.GetHostEntry(DNS.GetHostName).AddressList.Length - 1
            If Trim(txtComputer.Text) = DNS.GetHostEntry(DNS.GetHostName).AddressList(iCount).ToString() Then
                fxIPAddressSame = True
            End If
        Next
    End Function

    ''' <summary>
    ''' Login is enabled when the trimmed computer text is non-blank and the trimmed password has at
    ''' least 3 characters, or when either login box is checked. For example, " ab " trims to "ab"
    ''' with length 2, so the button stays disabled unless a box is checked.
    ''' </summary>
    Private Sub sbrDataGuard()

        If Not Trim(txtComputer.Text) = "" And Trim(txtPassword.Text).Length >= 3 Then
            btnLogin.Enabled = True
        Else
            If chkLocalAdminLogin.Checked Or chkExclusiveLogin.Checked Then
                btnLogin.Enabled = True
            Else
                btnLogin.Enabled = False
            End If
        End If

        ' A Client configuration disables both boxes and the login button even if the rule above
        ' enabled it. Otherwise Local Admin depends on Database Attached, and Exclusive is always
        ' enabled.
        If Trim(txtComputer.Text).ToLower = SystemInformation.ComputerName.ToLower Or fxIPAddressSame() Then
            If CONFIG_HASHTABLE("Client") Then 'Client is NOT support Local Admin Login
                chkLocalAdminLogin.Enabled = False 'disable Local Admin Login for Client
                chkExclusiveLogin.Enabled = False 'disable Exclusive Login for Client
                btnLogin.Enabled = False 'disable Login for Client
            Else
                If CONFIG_HASHTABLE("Database Attached") Then
                    chkLocalAdminLogin.Enabled = True 'enable Local Admin Login for Database
                Else
                    chkLocalAdminLogin.Enabled = False 'disable Local Admin Login for Database
                End If
                chkExclusiveLogin.Enabled = True 'enable Exclusive Login for Database
            End If
        Else
            ' Unchecking raises CheckedChanged, which puts the saved user and password back into
            ' the boxes before they are disabled.
            chkLocalAdminLogin.Checked = False 'reset Local Admin Login for non Database Computer
            chkLocalAdminLogin.Enabled = False 'disable Local Admin Login for non Database Computer

            chkExclusiveLogin.Checked = False 'reset Exclusive Login for non Database Computer
            chkExclusiveLogin.Enabled = False 'disable Exclusive Login for non Database Computer
        End If

        ' License state is checked last, so it overrides the enabling above, even on this machine.
        If CStr(CONFIG_HASHTABLE("License")) = "Cancelled" Or CStr(CONFIG_HASHTABLE("License")) = "Suspended" Or CStr(CONFIG_HASHTABLE("License")) = "Expired" Then
            chkLocalAdminLogin.Checked = False
            chkLocalAdminLogin.Enabled = False
            chkExclusiveLogin.Checked = False
            chkExclusiveLogin.Enabled = False
        End If

    End Sub

End Class
