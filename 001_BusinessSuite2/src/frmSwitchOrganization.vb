' Lets the user pick the current organization and writes that choice back to the shared
' mdiBusinessSuite2 state when the form closes. On load, the shared connection and translation
' settings are copied into the helper objects. The organization combo box is then filled, and tool
' tips are optionally attached to every control. Closing stores the selected organization and
' derives CURRENCY_ID from it, so any close path, not only OK, commits the selection.
Imports NebulaClassLibrary.NebulaClass
Public Class frmSwitchOrganization
    Inherits System.Windows.Forms.Form

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2
    Private ctlForm, ctlContainer As System.Windows.Forms.Control

    Friend rbChanged As Boolean     '此欄位是用來記錄使用者更改組織判斷用
    Friend bFormLoad As Boolean     '控制表單載入作用中

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub sbrVariable()


    End Sub

    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

    End Sub

    ''' <summary>
    ''' The person group filter follows a priority: a positive EMPLOYEE_ID gives Employee, else a
    ''' positive LOGIN_PERSON_ID gives Incharge, else All. For example, EMPLOYEE_ID 0 and
    ''' LOGIN_PERSON_ID 7 gives Incharge with master person 7.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With fcbOrganizationWithPerson
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            If mdiBusinessSuite2.EMPLOYEE_ID > 0 Then
                .FindByPersonGroup = FieldComboBox.ePersonGroup.Employee
            ElseIf mdiBusinessSuite2.LOGIN_PERSON_ID > 0 Then
                .FindByPersonGroup = FieldComboBox.ePersonGroup.Incharge
            Else
                .FindByPersonGroup = FieldComboBox.ePersonGroup.All
            End If
            .FindByMasterPersonID = mdiBusinessSuite2.LOGIN_PERSON_ID
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            ' SelectedValue is assigned after LoadDataSet so the current ORGANIZATION_ID can match
            ' a loaded item.
            .LoadDataSet()
            .SelectedValue = mdiBusinessSuite2.ORGANIZATION_ID
        End With

    End Sub

    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Attaches a translated help tip to the control. It recurses into children only when the
    ''' control's exact type is listed in clsMDI.ContainerType, so subclasses of a listed container
    ''' are not descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)

        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)    '遞回
                Next
            End If

        End With

    End Sub

    Private Sub frmChangeOrganization_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        bFormLoad = True
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        bFormLoad = False

    End Sub

    Private Sub frmChangeOrganization_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        ' The currency is looked up only after ORGANIZATION_ID has been updated, so it always
        ' belongs to the newly selected organization.
        mdiBusinessSuite2.ORGANIZATION_ID = CInt(fcbOrganizationWithPerson.SelectedValue)
        mdiBusinessSuite2.CURRENCY_ID = clsEagle.取證_依證(EagleClass.eTable.ORGANIZATION, mdiBusinessSuite2.ORGANIZATION_ID, 0, EagleClass.eGetInteger.CURRENCY_ID)

    End Sub

    Private Sub fcbOrganizationName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOrganizationWithPerson.SelectedIndexChanged

        ' rbChanged changes only when NotSystemChange is True. It turns True when the selection
        ' differs from the stored ORGANIZATION_ID and back to False if the user reselects it.
        If fcbOrganizationWithPerson.NotSystemChange = True Then
            If CInt(fcbOrganizationWithPerson.SelectedValue) = mdiBusinessSuite2.ORGANIZATION_ID Then
                rbChanged = False
            Else
                rbChanged = True
            End If
        End If

    End Sub

#Region " Change Label "

    ''' <summary>
    ''' An empty rsNewText means nothing was edited. Otherwise the affected control is retranslated,
    ''' and clsEagle is pointed at TRANSLATE_DATASET again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim objForm As New frmChangeLabel

        With objForm

            .rfrmScannedForm = Me

            .ShowDialog()

            If .rsNewText <> "" Then

                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            End If
        End With
        objForm.Dispose()

    End Sub

#End Region

#Region " Help Tips "

    ''' <summary>
    ''' Uses the form name as both help keys and shows the resulting title and note in a modal
    ''' window.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim objForm As New frmHelp

        With objForm

            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items


            End With


            .ShowDialog()

        End With
        objForm.Dispose()

    End Sub

#End Region
    ''' <summary>
    ''' Closing raises the Closing handler, which commits the selection.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub

    Private Sub sbrDataGuard()

    End Sub
End Class
