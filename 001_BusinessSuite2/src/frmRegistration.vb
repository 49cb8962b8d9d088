Imports System.Text
Imports System.ComponentModel

''' <summary>
''' File ▸ Registration / Activation (logged out only). Sends the licence key with this device's
''' UUID and ProcessorID to the vendor's server (DOMAIN/Register.aspx, Task=Register) and shows
''' its answer. The server's reply is only shown: nothing here changes the Edition, License or
''' Trial Expiry held in CONFIG_HASHTABLE.
''' </summary>
Public Class frmRegistration

    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsEagle As New EagleClass
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' Holds the server reply split on "|" by btnRegister_Click.
    ''' </summary>
    Private aRegMsg() As String
    Private ctlForm, ctlContainer As Control
    Private StatusForm As frmStatus

    ''' <summary>
    ''' sbrDataGuard runs at the end so Register starts disabled whenever the key box is empty.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
        End With
        With clsMDI
            .Database = mdiBusinessSuite2.DATABASE
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        sbrDataGuard()

    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Each control's tooltip is the translated help entry for this form's name and the control's
    ''' name; it calls itself for children of controls whose type is in ContainerType.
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
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        sbrShowLicense()
    End Sub
    Private Sub Me_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    Private Sub txtLicenseKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLicenseKey.TextChanged
        sbrDataGuard()
    End Sub
    ''' <summary>
    ''' The status window closes in Finally whether or not the download throws, and any exception is
    ''' turned into an empty reply. An empty reply splits to one element, so UBound is 0 and the
    ''' generic failure message appears. A reply such as "False|Invalid key|Key expired" shows
    ''' "Invalid key" and "Key expired"; element 0 is not examined, so any reply of three or more
    ''' parts gets the error icon. The licence is shown again afterwards from CONFIG_HASHTABLE.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim sData As String

        StatusForm = New frmStatus
        StatusForm.Show("Connecting to server...", "Status", 0)
        Try
            sData = clsNebula.下載資料(fxCreateRegisterURL, False)
        Catch ex As Exception
            sData = ""
        Finally
            StatusForm.Close()
        End Try

        aRegMsg = sData.Split("|"c)
        ' A refusal comes as "False|<title>|<reason>".
        If UBound(aRegMsg) >= 2 Then
            MessageBox.Show(aRegMsg(1) & vbNewLine & aRegMsg(2), "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Registration failed, please try it again later.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        sbrShowLicense()
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each value passes through 解字串為URL before it is appended. The result has the form
    ''' DOMAIN/Register.aspx?ProductID=…&amp;Version=…&amp;ProcessorID=…&amp;UUID=…&amp;SystemName=…&amp;RegisteredName=…&amp;Email=…&amp;LicenseKey=…&amp;Task=Register,
    ''' and the name, e-mail and key are trimmed first.
    ''' </summary>
    Private Function fxCreateRegisterURL() As String
        Dim strVariable As New StringBuilder

        With clsNebula
            strVariable.Append("&ProcessorID=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("ProcessorID"))))
            strVariable.Append("&UUID=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("UUID"))))
            strVariable.Append("&SystemName=" & .解字串為URL(SystemInformation.ComputerName))
            strVariable.Append("&RegisteredName=" & .解字串為URL(txtRegisteredName.Text.Trim))
            strVariable.Append("&Email=" & .解字串為URL(txtEmail.Text.Trim))
            strVariable.Append("&LicenseKey=" & .解字串為URL(txtLicenseKey.Text.Trim))
            strVariable.Append("&Task=Register")
        End With
        Return mdiBusinessSuite2.DOMAIN & "/Register.aspx?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & strVariable.ToString
    End Function
    ''' <summary>
    ''' Only a License value of "Trial" adds the Trial Expiry date; any other value is shown as
    ''' stored.
    ''' </summary>
    Private Sub sbrShowLicense()
        With mdiBusinessSuite2.CONFIG_HASHTABLE
            If CStr(.Item("License")) = "Trial" Then
                infLicense.Text = "Edition: " & CStr(.Item("Edition")) & vbNewLine & "License: Trial, expire on " & CStr(.Item("Trial Expiry"))
            Else
                infLicense.Text = "Edition: " & CStr(.Item("Edition")) & vbNewLine & "License: " & CStr(.Item("License"))
            End If
        End With
    End Sub
    ''' <summary>
    ''' Trimming means a key made only of spaces still leaves Register disabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        btnRegister.Enabled = txtLicenseKey.Text.Trim <> ""
    End Sub

End Class
