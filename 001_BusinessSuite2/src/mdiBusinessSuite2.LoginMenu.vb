' Sets which login, user, organization, setup and tool menu items of the main MDI form are
' visible, based on whether a login succeeded and on shared settings such as EXCLUSIVE,
' LOCAL_ADMIN, RIGHT_FINANCE_TOOL and CONFIG_HASHTABLE entries. sbrLoginStandardMenu is the
' central routine. Several of its branches set only some items, so the result also depends on
' visibility left from earlier calls. The form also reports an already open form by its translated
' caption and can show its own size in the title.
Option Explicit On
Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called with True after a successful login and False when no user is logged in. Each call
    ''' ends by matching the login/logout separator to whichever of the two items is visible.
    ''' </summary>
    Private Sub sbrLoginStandardMenu(ByVal _LoginSuccess As Boolean)

        If _LoginSuccess = True Then 'user login成功
            mitLogin.Visible = False
            mitLogout.Visible = True
            mitDatabaseSetup.Visible = False
            mitRefreshConfig.Visible = False
            mitRegistration.Visible = False
            mlnSetup.Visible = False

            ' In exclusive mode, database management is the only user-area item left visible,
            ' whatever the edition or admin rights.
            If EXCLUSIVE = True Then
                mitUserOption.Visible = False
                mitSwitchOrganization.Visible = False
                mitChangePassword.Visible = False
                mlnUser.Visible = False
                mitOrganizationInformation.Visible = False
                mitOrganization.Visible = False
                mitUser.Visible = False
                mitDatabaseManagement.Visible = True
                mitMenu.Visible = False
                mitUpdateUserLicense.Visible = False
                mitWebBrowser.Visible = False
                mitSupport.Visible = False
            Else

                mitUserOption.Visible = True
                mlnUser.Visible = True
                mitDatabaseManagement.Visible = False
                mitSupport.Visible = True

                ' Organization, admin and browser items are shown only when the running product
                ' version equals the value from clsEagle.取資料庫版本值. Otherwise the else branch hides
                ' them, master data included.
                If PRODUCT_VERSION = clsEagle.取資料庫版本值() Then

                    mitWebBrowser.Visible = True

                    ' A missing Edition entry becomes an empty string through CStr, so it falls to
                    ' the non-Professional branch.
                    If CStr(CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
                        mitSwitchOrganization.Visible = True
                        mitOrganization.Visible = True
                        ' The thresholds add up: a value of 1 to 3 shows only the query item, and
                        ' 4 or more also shows the exchange rate item for non-local admins. Below
                        ' 1 neither item is set, so earlier visibility remains.
                        If RIGHT_FINANCE_TOOL >= 1 Then
                            mitExchangeRateQuery.Visible = True
                        End If
                        If RIGHT_FINANCE_TOOL >= 4 Then
                            mitExchangeRate.Visible = Not (LOCAL_ADMIN)
                        End If
                    Else
                        mitSwitchOrganization.Visible = False
                        mitOrganization.Visible = False
                        mitExchangeRateQuery.Visible = False
                        mitExchangeRate.Visible = False
                    End If

                    If LOCAL_ADMIN = True Then
                        mitChangePassword.Visible = False
                        mitOrganizationInformation.Visible = True
                        mitMenu.Visible = True
                        ' When the license is not Paid, the update item keeps its previous
                        ' visibility instead of being hidden.
                        If CStr(CONFIG_HASHTABLE.Item("License")) = "Paid" Then
                            mitUpdateUserLicense.Visible = True
                        End If
                    Else
                        mitChangePassword.Visible = True '可修改普通使用者的密碼
                        mitOrganizationInformation.Visible = False
                    End If
                Else
                    mitSwitchOrganization.Visible = False
                    mitChangePassword.Visible = False
                    mitOrganizationInformation.Visible = False
                    mitOrganization.Visible = False
                    mitUser.Visible = False
                    mitDatabaseManagement.Visible = False
                    mitMenu.Visible = False
                    mitUpdateUserLicense.Visible = False
                    mitWebBrowser.Visible = False
                    rmnMasterData.Visible = False

                End If

            End If
        Else 'user 未login
            mitUserOption.Visible = False
            mlnUser.Visible = False
            mitSwitchOrganization.Visible = False
            mitChangePassword.Visible = False
            mitLogout.Visible = False
            mitOrganizationInformation.Visible = False
            mitOrganization.Visible = False
            mitUser.Visible = False
            mitDatabaseManagement.Visible = False
            mitMenu.Visible = False
            mitWebBrowser.Visible = False
            mitSupport.Visible = True
            mitLogin.Visible = True
            mitDatabaseSetup.Visible = True
            mitRefreshConfig.Visible = True
            ' A missing Demo entry converts to False, which shows the registration item.
            If CBool(CONFIG_HASHTABLE.Item("Demo")) Then
                mitRegistration.Visible = False
            Else
                mitRegistration.Visible = True
            End If

            mlnSetup.Visible = True
        End If

        '只要選項 Login & logout 之一顯示(visible)
        '分隔線才 visible ,否則 invisible
        If mitLogin.Visible Or mitLogout.Visible Then
            mlnLogInOut.Visible = True
        Else
            mlnLogInOut.Visible = False
        End If
    End Sub

    Private Sub sbrFormAlreadyOpen(ByVal sFormText As String)
        ' Shows the caption passed through clsEagle.譯整段句子, followed by " already opened".
        MsgBox(clsEagle.譯整段句子(sFormText) & " already opened")
    End Sub

    Private Sub temp()

    End Sub

    Private Sub mdiBusinessSuite_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Puts the current size in the caption. For example, a form 1024 wide and 768 high shows
        ' "1024 x 768".
        Text = Width & " x " & Height
    End Sub
End Class
