' Shows a combo box of organizations and returns the user's pick through two Friend fields,
' riImportFromOrgID and rsOrganizationNameBranch. Load copies connection and translation settings
' from shared mdiBusinessSuite2 members into clsEagle and clsMDI. It then fills the combo, adds
' tooltips across the control tree if enabled, and translates the form. Import stores the selected
' value and text, and Cancel stores -1. If the window is closed any other way, riImportFromOrgID
' keeps whatever value it already had, which is 0 for a new instance.
Imports NebulaClassLibrary
Public Class frmOrganizationSelecter
    ' When the result is -1 means error or cancel
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
    Private bNotInitialize As Boolean
    Private ctlForm, ctlContainer As Control
    Friend riImportFromOrgID As Integer
    Friend rsOrganizationNameBranch As String
    Private MDI As New mdiBusinessSuite2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub sbrVariable()
    End Sub
    Private Sub sbrApplyOption()
        ' This must run before sbrControlSetting and the translation call in Load, because both
        ' rely on clsEagle and clsMDI being configured.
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
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub
    Private Sub sbrApplyConfig()
        With fcbOrganizationWithPerson
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
            .HideByOrganizationID = mdiBusinessSuite2.ORGANIZATION_ID
        End With
    End Sub
    'Set Tool Tip to All of Control
    Private Sub sbrControlSetting()
        ' ctlForm is a class-level field used as the loop variable, so it keeps pointing at the
        ' last control scanned.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    'Scan the control in form
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The help text is looked up by this form's name and the control's name, then passed
            ' through clsEagle before it becomes the tooltip.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Array.IndexOf compares Type objects for equality, so only controls whose exact
            ' runtime type is listed are recursed into; subclasses of a listed type are not.
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                ' Recursion reuses the shared ctlContainer field, but each control is passed as an
                ' argument before descending, so deeper calls overwriting the field do not disturb
                ' this loop.
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
    Private Sub frmOrganizationSelecter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then Call sbrControlSetting()
        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        bNotInitialize = True
        Call sbrDataGuard()
        Call sbrVariable()
        fcbOrganizationWithPerson.Focus()
    End Sub

    Private Sub frmOrganizationSelecter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Runs for Import, Cancel and the window's close box alike.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&TopicID=91")
        Catch Ex As Exception
            ' Shows the same address that Process.Start tried, so the user can open it manually.
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&TopicID=91' with other browser")
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' CInt(Nothing) yields 0 when nothing is selected, and a non-numeric value throws
        ' InvalidCastException.
        riImportFromOrgID = CInt(fcbOrganizationWithPerson.SelectedValue)
        rsOrganizationNameBranch = fcbOrganizationWithPerson.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' rsOrganizationNameBranch is left as it was.
        riImportFromOrgID = -1
        Me.Close()
    End Sub
    Private Function fxInstructionDataError() As Boolean

    End Function
    Private Function fxItemDataError() As Boolean

    End Function
    Private Sub sbrDataGuard()
        '這個副程式內全部是輸入資料安全管制程序 沒有以外
    End Sub

End Class
