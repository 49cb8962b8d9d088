''' <summary>
''' Hosts a web browser whose address comes from a company combo box, from fixed links built on the
''' MDI parent's domain and product settings, or from text typed into txtURL. Load copies the shared
''' connection settings into the helper objects, fills the combo with companies that have a website,
''' optionally attaches tooltips, translates the controls, and only then sets bNotInitialize so the
''' change handlers start reacting. The radio buttons and the all-organization check box record a
''' group in sGroup and reload the combo with filters derived from it. Picking a company navigates
''' to its website value, and closing removes the form's name from the shared open-form list.
''' </summary>
Public Class frmWebBrowser

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' Name of the radio button last checked, starting as "radAll" in Load; batReload_fcbCompany
    ''' maps it to the company group filter.
    ''' </summary>
    Dim sGroup As String
    ''' <summary>
    ''' Stays False until Load has finished, so combo and radio events raised during setup do not
    ''' reload data or navigate.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' While True, radGroup_CheckedChanged does nothing at all.
    ''' </summary>
    Dim bToTextSub As Boolean
    ''' <summary>
    ''' Holds the Checked state of the last RadioButton that raised CheckedChanged; events from
    ''' chkAllOrganization leave it unchanged.
    ''' </summary>
    Dim bRadioBoxCheckStatus As Boolean
    Dim mbrOkCancel As MsgBoxResult
    Dim mbrYesNo As MsgBoxResult
    Dim ctlForm As Control
    Dim ctlContainer As Control
    Dim MDI As New mdiBusinessSuite2

#Region " Set Form Variables "
    Private Sub sbrVariable()
    End Sub
#End Region

#Region " Set Application Option "
    Private Sub sbrApplyOption()
        Dim sRight As String

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            sRight = CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition"))
            ' The all-organization check box shows only when the configured edition is
            ' "Professional" and the user has RIGHT_GLOBAL; every other case hides it.
            If sRight = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL Then
                    chkAllOrganization.Visible = True
                Else
                    chkAllOrganization.Visible = False
                End If
            Else
                chkAllOrganization.Visible = False
            End If
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub
#End Region

#Region " Set Application Config "
    Private Sub sbrApplyConfig()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            ' The first load is limited to the current organization, to masters that are not
            ' discontinued, to all company groups and to companies that have a website.
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .FindByWebSite = FieldComboBox.eBoolean.Yes
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With
    End Sub
#End Region

#Region " Set Control Properties "
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
#End Region

#Region " Scan Each Control, Then Set Control Properties "
    ''' <summary>
    ''' Attaches a translated help tooltip to the control, then recurses into its children when its
    ''' exact runtime type appears in clsMDI.ContainerType. Because the match uses GetType, a
    ''' subclass of a listed container type is not descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region " Form Load "
    Private Sub frmWebBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        ' Translation runs before bNotInitialize is set, so any change events it causes are
        ' ignored.
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        bNotInitialize = True
        sGroup = "radAll"
        sbrDataGuard()
        sbrVariable()
    End Sub
#End Region

#Region " Form Closing "
    Private Sub frmWebBrowser_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
#End Region

#Region " Field Change "
    Private Sub fcbCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCompany.SelectedIndexChanged
        ' The handler acts only when both fcbCompany.NotSystemChange and bNotInitialize are True.
        If fcbCompany.NotSystemChange And bNotInitialize Then
            ' SelectedValue holds the WebSite column, set as ValueMember in batReload_fcbCompany.
            ' It is passed with index 0 and with comma, space, semicolon and colon as separators,
            ' and navigation is skipped when the result is blank.
            txtURL.Text = clsNebula.取指定資料(CStr(fcbCompany.SelectedValue), 0, New Char() {","c, " "c, ";"c, ":"c})
            If Trim(txtURL.Text) <> "" Then
                Try
                    wbrBrowser.Navigate(txtURL.Text)
                Catch exp As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub radGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radBankNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radSupplierNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, chkAllOrganization.CheckedChanged, radUnspecified.CheckedChanged, radAll.CheckedChanged
        If bToTextSub = False Then
            If sender.GetType Is GetType(RadioButton) Then
                bRadioBoxCheckStatus = CType(sender, RadioButton).Checked
            End If
            ' Switching radio buttons raises CheckedChanged on both the unchecked and the checked
            ' button. Requiring the Checked state means the reload runs once, for the newly
            ' checked button.
            If bNotInitialize And bRadioBoxCheckStatus Then
                If sender.GetType Is GetType(RadioButton) Then
                    ' A change on chkAllOrganization keeps the current sGroup and reloads with the
                    ' new organization filter.
                    sGroup = CType(sender, RadioButton).Name
                End If
                batReload_fcbCompany()
                sbrDataGuard()
                sbrVariable()
            End If
        End If
    End Sub
#End Region

#Region " Link Click "
    Private Sub lnkVisitNebula_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkVisitNebula.LinkClicked
        ' The three links build the same DOMAIN/?ProductID=...&Version=... address and differ only
        ' in the ChapterID parameter that the tutorial and shop links append.
        txtURL.Text = mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION
        Try
            wbrBrowser.Navigate(txtURL.Text)
        Catch exp As Exception
        End Try
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        txtURL.Text = mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&ChapterID=21"
        Try
            wbrBrowser.Navigate(txtURL.Text)
        Catch exp As Exception
        End Try
    End Sub

    Private Sub lnkShopNebula_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShopNebula.LinkClicked
        txtURL.Text = mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&ChapterID=22"
        Try
            wbrBrowser.Navigate(txtURL.Text)
        Catch exp As Exception
        End Try
    End Sub
#End Region

#Region " Menu's Subroutine "
#Region " Change Label Name System "
    ''' <summary>
    ''' The dialog scans this form. A non-empty rsNewText applies the new label to the affected
    ''' controls and points clsEagle.Translate back at the shared dataset. With rbReverse set, the
    ''' whole form is retranslated. The dialog is disposed explicitly because it was shown modally.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As frmChangeLabel
        frmChangeLabel = New frmChangeLabel()
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub
#End Region

#Region " Help Define Tip Control System "
    ''' <summary>
    ''' Passing the form's own name as both arguments loads the form-level help entry into
    ''' clsEagle's psHelpTipTitle and psHelpTipNote, which fill the dialog before it opens.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpTip As frmHelp

        frmHelpTip = New frmHelp()
        With frmHelpTip
            'Read the help from the database first
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Rebuilds the combo with CompanyNameBranch as the display text and WebSite as the value. The
    ''' organization filter is -2 when all organizations are checked or the group is
    ''' "radUnspecified", and the current ORGANIZATION_ID otherwise. For example, sGroup
    ''' "radSupplierNameBranch" with the box unchecked loads suppliers of the current organization.
    ''' FindByWebSite is not touched here, so it keeps the Yes set in sbrApplyConfig.
    ''' </summary>
    Private Sub batReload_fcbCompany()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "WebSite"
            If chkAllOrganization.Checked Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                If sGroup = "radUnspecified" Then
                    .FindByMasterORGANIZATION_IDs = -2
                Else
                    .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                End If
            End If
            Select Case sGroup
                Case "radAll"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
                Case "radBankNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                ' Any sGroup not listed above, "radUnspecified" included, selects the Unspecified
                ' group.
                Case Else
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
            End Select
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            ' Resets the selection to value 0 after every reload.
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Navigates to whatever is typed in txtURL, without trimming or a blank check, unlike the
    ''' combo handler.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Try
            wbrBrowser.Navigate(txtURL.Text)
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refresh, Back and Forward each discard any exception from the browser control, so the form
    ''' stays open.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            wbrBrowser.Refresh()
        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            wbrBrowser.GoBack()
        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        Try
            wbrBrowser.GoForward()
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closing raises the Closing handler, which removes this form's name from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#Region " Refuse Error "
    Private Function fxDataError() As Boolean
    End Function
#End Region

#Region " bind data template system "
    Private Sub sbrDataGuard()
    End Sub
#End Region

End Class
