''' <summary>
''' A dialog that lets the logged-in person set a new password. On load it copies connection and
''' translation settings from mdiBusinessSuite2 into its two helper objects, optionally walks every
''' control to attach help tooltips, then sets the OK button's state. Each edit of either password
''' box re-checks that state. OK saves the new password for LOGIN_PERSON_ID and closes only on
''' success, setting rbChanged; Cancel clears rbChanged and closes.
''' </summary>
Public Class frmChangePassword
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private ctlForm As Control
    Private ctlContainer As Control
    Friend rbChanged As Boolean  'True代表有更新密碼, False代表沒更新
    Private MDI As New mdiBusinessSuite2

    Private Sub sbrApplyOption()
        Dim clsEagleOption As EagleClass = clsEagle
        With clsEagleOption
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        clsEagleOption = Nothing

        Dim clsMDIOption As clsMDIClass = clsMDI
        With clsMDIOption
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        clsMDIOption = Nothing
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The help text is looked up by this form's name and the control's name, then passed
            ' through clsEagle before becoming the tooltip.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' The method recurses only into controls whose type is listed in clsMDI.ContainerType,
            ' so children of any other type get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub frmChangePassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must run before sbrControlSetting, which relies on clsEagle and clsMDI for the help
        ' text.
        sbrApplyOption()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        ' This sets OK to match whatever text the boxes already hold when the form opens.
        sbrDataGuard()
    End Sub

    Private Sub frmChangePassword_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '清除OpenForm變數
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfirmPassword.TextChanged, txtNewPassword.TextChanged
        sbrDataGuard()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        clsEagle.改人物_密碼(mdiBusinessSuite2.LOGIN_PERSON_ID, txtNewPassword.Text, EagleClass.ePOP.ALL)
        ' On failure the form stays open and rbChanged keeps its previous value.
        If clsEagle.pbSuccess Then
            rbChanged = True
            MsgBox("Password successfully updated.") '顯示密碼更新成功的訊息
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        rbChanged = False
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
        ' OK is enabled only when both boxes hold at least 3 non-space characters and match: "ab"
        ' in both keeps it disabled, while "abc" in both enables it.
        If Trim(txtNewPassword.Text).Length >= 3 And Trim(txtConfirmPassword.Text).Length >= 3 And txtNewPassword.Text = Trim(txtConfirmPassword.Text) Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If

    End Sub

End Class
