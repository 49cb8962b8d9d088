' Event side of an organization editor form. On load it points clsEagle and clsMDI at the
' configured database and picks millimetre or inch sizing. It fills the combo boxes and the grid,
' then copies the current grid row into the fields. Later grid clicks copy rows in the same way,
' and selection changes in the name, city, state and country boxes pull related data in. Every
' edit handler checks the same shared flags: bNotInitialize, bReset, bImport, bToTextSub and
' bSupportAdd. This keeps changes made by code from counting as user edits. bDataChanged then
' decides whether closing the form needs a confirmation.
Imports NebulaClassLibrary
Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form

#Region " Developer Created Function & Subroutine "

    ''' <summary>
    ''' Runs only when DESIGN is set. It shows the current organization, city, state, country,
    ''' company and communication IDs in the title bar so the form's state can be watched. Because
    ''' the closing prompt uses Me.Text as its title, in that mode the prompt shows these IDs too.
    ''' </summary>
    Private Sub sbrVariable()
        If DESIGN Then
            Me.Text = "OrgID:" & iOrganizationID & "   CtyID:" & fcbCityName.SelectedValue & "   StaID:" & fcbStateName.SelectedValue _
                          & "   CouID:" & fcbCountryName.SelectedValue & "   ComID:" & iCompanyID & "   CmmID:" & iCommunicationID
        End If
    End Sub

    ''' <summary>
    ''' Must run before sbrApplyConfig and before any record is shown. It sets the connection
    ''' details and the measuring unit that btnNext_Click and the image spinners depend on.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            'Eagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD

            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET

            ' Reads the "radmm" option for ORGANIZATION_ID into bmm. btnNext_Click later uses bmm
            ' to choose millimetre or inch default sizes.
            bmm = .取選擇值("radmm", ORGANIZATION_ID)
            If bmm = True Then
                sMeasurement = clsEagle.譯句子("mm")
            Else
                ' In inch mode all ten size spinners get three decimals and a lower maximum. In
                ' millimetre mode they keep the values they already have.
                sMeasurement = clsEagle.譯句子("Inch")
                lblUnit.Text = clsEagle.譯句子("Unit(Inch)")
                nudLogoWidth.DecimalPlaces = 3
                nudLogoWidth.Maximum = 21.65
                nudLogoHeight.DecimalPlaces = 3
                nudLogoHeight.Maximum = 21.65
                nudArtisticNameWidth.DecimalPlaces = 3
                nudArtisticNameWidth.Maximum = 21.65
                nudArtisticNameHeight.DecimalPlaces = 3
                nudArtisticNameHeight.Maximum = 21.65
                nudAccreditorWidth.DecimalPlaces = 3
                nudAccreditorWidth.Maximum = 21.65
                nudAccreditorHeight.DecimalPlaces = 3
                nudAccreditorHeight.Maximum = 21.65
                nudCertificationBodyWidth.DecimalPlaces = 3
                nudCertificationBodyWidth.Maximum = 21.65
                nudCertificationBodyHeight.DecimalPlaces = 3
                nudCertificationBodyHeight.Maximum = 21.65
                nudTradeMarkWidth.DecimalPlaces = 3
                nudTradeMarkWidth.Maximum = 21.65
                nudTradeMarkHeight.DecimalPlaces = 3
                nudTradeMarkHeight.Maximum = 21.65
            End If

        End With

        With clsMDI
            'MDI
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD

            ' clsMDI supplies the help text that sbrScanControl turns into tooltips.
            .HelpTipDataSet = HELPTIP_DATASET
        End With


        With afbAddressFormat
            'Address Format Box
            .LoadAddressFormat()
            .SelectedIndex = FORMAT_ADDRESS
        End With

    End Sub

    ''' <summary>
    ''' In each block the display field is assigned first and the list is filled second. The grid
    ''' starts in Particular_Auto, which is the same style batShowColumn_Translate falls back to
    ''' when no radio button name matches.
    ''' </summary>
    Private Sub sbrApplyConfig()

        'Organization
        With fcbFieldName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.Field
            .LoadDataSet()
        End With

        'Location
        With fcbCurrencyName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With fcbCityName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CityName
            .LoadDataSet()
        End With

        With fcbStateName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.StateName
            .LoadDataSet()
        End With

        With fcbCountryName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CountryName
            .LoadDataSet()
        End With

        'Combo Box
        With dcbOrganizationName
            .DisplayField = BusinessSuite2.DistinctComboBox.eField.CompanyName
            .LoadDistinctData()
        End With

        With dcbOrganizationBranch
            .DisplayField = BusinessSuite2.DistinctComboBox.eField.CompanyBranch
            .LoadDistinctData()
        End With

        'Grid Template
        With grdOrganization
            .ShowColumn = BusinessSuite2.OrganizationGrid.eGridStyle.Particular_Auto
        End With

    End Sub

    ''' <summary>
    ''' Walks only the form's top-level controls. sbrScanControl goes deeper itself.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm As Control In Me.Controls

            sbrScanControl(ctlForm)

        Next

    End Sub

    ''' <summary>
    ''' Gives the control a tooltip built from clsMDI.載幫助 for this form's name and the control's
    ''' name. It then recurses into the control's children.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Recursion happens only when the control's exact type is in clsMDI.ContainerType.
            ' Array.IndexOf compares Type objects, so a subclass of a listed container is not
            ' entered, and its children get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer As Control In .Controls

                    sbrScanControl(ctlContainer)

                Next
            End If

        End With

    End Sub

#End Region

#Region " Form Function & Subroutine "

    ''' <summary>
    ''' The order matters. Options and config come first, then tooltips and clsMDI.翻譯表格所有物件. Only
    ''' then is the first row copied in and the form state applied.
    ''' </summary>
    Private Sub frmOrganization_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()

        If SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        ' Captures picLogo's image before any record is loaded. btnNext_Click puts this image back
        ' into all five picture boxes when it clears the form.
        gBlankImage = fxReadPictureBoxToImage(picLogo)

        grdOrganization.LoadOrganization()

        ' Until this point every handler guarded by bNotInitialize ignores the events raised while
        ' the combos and grid are filled. From here on, changes are treated as live.
        bNotInitialize = True

        sbrToText_OrganizationGrid()

        ' Cleared after the first row is copied in, so a freshly opened form counts as unchanged.
        bDataChanged = False

        sbrDataGuard()
        sbrVariable()
        dcbOrganizationName.Focus()

    End Sub

    ''' <summary>
    ''' With unsaved changes the user is asked first, and answering No cancels the close. Otherwise
    ''' the form's name is removed from FORM_OPEN_ARRAYLIST. Both ways of allowing the close remove
    ''' it, so the list keeps no entry for a closed form.
    ''' </summary>
    Private Sub frmOrganization_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bDataChanged = True Then

            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#End Region

#Region " Add-on Controls Function & Subroutine "

    ''' <summary>
    ''' Runs only once the form is initialized and the grid is not loading. bCellChange tells the
    ''' MouseUp that ends the same click that the row was already copied in, so it is not copied
    ''' twice.
    ''' </summary>
    Private Sub grdOrganization_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrganization.CurrentCellChanged
        If grdOrganization.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_OrganizationGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the cell that is already current raises no CurrentCellChanged, so the copy is done
    ''' here instead. The flag is cleared every time so the next click starts fresh.
    ''' </summary>
    Private Sub grdOrganization_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdOrganization.MouseUp
        If Not bCellChange Then
            sbrToText_OrganizationGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears a flag left True by keyboard navigation, which gets no MouseUp. Without this the next
    ''' mouse click on the grid would be ignored.
    ''' </summary>
    Private Sub grdOrganization_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrganization.Leave
        bCellChange = False
    End Sub

#End Region

#Region " Forms Controls Function & Subroutine "

#Region " Organization  "

    ''' <summary>
    ''' Shared by the name and branch boxes. It acts only on user selections in either box, never
    ''' while resetting, importing or copying from the grid.
    ''' </summary>
    Private Sub dcbOrganizationName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbOrganizationName.SelectedIndexChanged, dcbOrganizationBranch.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbOrganizationName.NotSystemChange And dcbOrganizationBranch.NotSystemChange Then
            With clsEagle
                ' -1 marks a new record, set by btnNext_Click. Only then is a company with the
                ' chosen name and branch looked up. Once iOrganizationID holds any other value,
                ' later selections skip this lookup.
                If iOrganizationID = -1 Then 'Add New
                    iCompanyID = .取證(EagleClass.eTable.COMPANY, dcbOrganizationName.Text, dcbOrganizationBranch.Text, 0, 0, 0, 0, #1/1/2000#)
                    iOrganizationID = .取證_依證(EagleClass.eTable.ORGANIZATION, iCompanyID, 0, EagleClass.eGetInteger.ORGANIZATION_ID)

                    ' A positive organization ID means the company already has an organization.
                    ' Its company fields and its communication record are copied into the form.
                    If iOrganizationID > 0 Then
                        .讀公司(iCompanyID) 'Import
                        'Import Organization
                        fcbFieldName.SelectedValue = .piFieldID
                        txtOrganizationCode.Text = .psCompanyCode
                        txtRegistrationNo.Text = .psRegistrationNo
                        txtOrganizationNote.Text = .ptCompanyNote
                        chkDisconOrganization.Checked = .pbDisconCompany

                        'Import Address
                        iCommunicationID = .piCommunicationID
                        .讀通訊(iCommunicationID)

                        fcbCityName.SelectedValue = .piCityID
                        fcbStateName.SelectedValue = .piStateID
                        fcbCountryName.SelectedValue = .piCountryID
                        txtPlace.Text = .ptPlace
                        txtPostalCode.Text = .psPostalCode
                        txtPhoneNo.Text = .psPhoneNo
                        txtFaxNo.Text = .psFaxNo
                        txtEmail.Text = .psEmail
                        txtHandphone.Text = .psHandphone
                        txtWebSite.Text = .psWebSite
                        ' tMailAddress is not bound to any visible control in this file. It is
                        ' kept so the mailing address of the imported company is carried along.
                        tMailAddress = .ptMailAddress

                    ElseIf iOrganizationID = 0 Then
                        MsgBox(clsEagle.譯句子("Can't add head quarter to Branch"))
                        btnNext.PerformClick()
                        Exit Sub
                    End If
                End If
            End With
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region

#Region " Location "

    ''' <summary>
    ''' Picking a city fills in its state. When that state ID is 0, the city has no state, and the
    ''' country is taken straight from the city instead.
    ''' </summary>
    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
        If fcbCityName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            fcbStateName.SelectedValue = clsEagle.取城市之州證(fcbCityName.SelectedValue)

            If clsEagle.取城市之州證(fcbCityName.SelectedValue) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(fcbCityName.SelectedValue)
            End If

            ' sbrCreateLocationContact is called after the state and country are set, so it sees
            ' the values that go with the new city.
            sbrCreateLocationContact()

            If Not bReset And Not bToTextSub Then
                bDataChanged = True
            End If

            sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Picking a state sets its country before sbrCreateLocationContact runs.
    ''' </summary>
    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
        If fcbStateName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(fcbStateName.SelectedValue)

            sbrCreateLocationContact()

            If Not bReset And Not bToTextSub Then
                bDataChanged = True
            End If

            sbrVariable()


        End If
    End Sub

    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
        ' Unlike the city and state handlers, this one also does nothing while bReset is set. A
        ' reset therefore never changes the address format through the country.
        If fcbCountryName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bReset And Not bSupportAdd Then
            'Default Address Format from Country
            Dim FORMAT_ADDRESS As Integer = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, fcbCountryName.SelectedValue, _
                                                                0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If FORMAT_ADDRESS >= 0 Then
                afbAddressFormat.SelectedIndex = FORMAT_ADDRESS
            End If

            sbrCreateLocationContact()

            bDataChanged = True
            sbrVariable()

        End If
    End Sub

#End Region

#Region " Image "

    ''' <summary>
    ''' All ten width and height spinners share this handler. A user change resizes the images and
    ''' marks the record changed. A change made by a reset, an import or a grid copy is ignored.
    ''' </summary>
    Private Sub nudForImage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLogoWidth.ValueChanged, nudLogoHeight.ValueChanged, nudArtisticNameWidth.ValueChanged, nudArtisticNameHeight.ValueChanged, nudAccreditorWidth.ValueChanged, nudAccreditorHeight.ValueChanged, nudCertificationBodyHeight.ValueChanged, nudCertificationBodyWidth.ValueChanged, nudTradeMarkHeight.ValueChanged, nudTradeMarkWidth.ValueChanged
        If bNotInitialize And Not bImport And Not bReset And Not bToTextSub Then
            sbrImageResize()
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

#End Region

#Region " Output "

    ''' <summary>
    ''' Switching tabs reapplies the grid column style for the current radio button.
    ''' </summary>
    Private Sub tbcOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcOrganization.SelectedIndexChanged
        If bNotInitialize Then
            batShowColumn_Translate()
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as for the one being checked.
    ''' Only the newly checked button is acted on, and its name is stored in sRadioButton for
    ''' batShowColumn_Translate.
    ''' </summary>
    Private Sub radPersonView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLocation.CheckedChanged, radContact.CheckedChanged, radParticular.CheckedChanged
        If bNotInitialize AndAlso CType(sender, RadioButton).Checked = True Then
            sRadioButton = CType(sender, RadioButton).Name

            batShowColumn_Translate()
        End If
    End Sub

    ''' <summary>
    ''' The update group box and all ten size spinners follow the checkbox together. btnNext_Click
    ''' unchecks it, which disables them for a new record.
    ''' </summary>
    Private Sub chkLetterHeadImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLetterHeadImage.CheckedChanged
        If chkLetterHeadImage.Checked Then
            gbxUpdateImage.Enabled = True
            nudLogoWidth.Enabled = True
            nudLogoHeight.Enabled = True
            nudArtisticNameWidth.Enabled = True
            nudArtisticNameHeight.Enabled = True
            nudAccreditorWidth.Enabled = True
            nudAccreditorHeight.Enabled = True
            nudCertificationBodyWidth.Enabled = True
            nudCertificationBodyHeight.Enabled = True
            nudTradeMarkWidth.Enabled = True
            nudTradeMarkHeight.Enabled = True
        Else
            gbxUpdateImage.Enabled = False
            nudLogoWidth.Enabled = False
            nudLogoHeight.Enabled = False
            nudArtisticNameWidth.Enabled = False
            nudArtisticNameHeight.Enabled = False
            nudAccreditorWidth.Enabled = False
            nudAccreditorHeight.Enabled = False
            nudCertificationBodyWidth.Enabled = False
            nudCertificationBodyHeight.Enabled = False
            nudTradeMarkWidth.Enabled = False
            nudTradeMarkHeight.Enabled = False
        End If
    End Sub

#End Region

#Region " AddressContact "

    ''' <summary>
    ''' Any change to an address part, or to the address format, makes sbrCreateLocationContact run
    ''' again. txtPostalCode and the location boxes also trigger the general change handlers, so
    ''' several handlers run for one edit.
    ''' </summary>
    Private Sub AddressContact_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostalCode.TextChanged, fcbCityName.TextChanged, fcbStateName.TextChanged, fcbCountryName.TextChanged, txtHandphone.TextChanged, txtFaxNo.TextChanged, txtEmail.TextChanged, txtPhoneNo.TextChanged, txtWebSite.TextChanged, txtPlace.TextChanged, afbAddressFormat.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bImport Then
            sbrCreateLocationContact()

            bDataChanged = True
        End If
    End Sub

#End Region

#Region " Contain various Warning(Optimize SQL INject for User Input)"

    ''' <summary>
    ''' Opens the tutorial page, built from DOMAIN, PRODUCT_ID and PRODUCT_VERSION, in the default
    ''' browser. If Process.Start throws, the same address is shown in a message so it can be opened
    ''' by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=147" & "#Organization_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & _
                        "&TopicID=147" & "#Organization_Editor" & "' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Mandatory fields also run sbrDataGuard. dcbOrganizationName.NotResetBox stops a box reset
    ''' from counting as an edit.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbOrganizationName.TextChanged, txtEmail.TextChanged, txtWebSite.TextChanged, txtPlace.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbOrganizationName.NotResetBox Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

#End Region

#Region " General Control "

    ''' <summary>
    ''' Only marks the record changed. Unlike the mandatory-field handler, it does not run
    ''' sbrDataGuard.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldName.SelectedIndexChanged, _
                fcbCurrencyName.SelectedIndexChanged, dcbOrganizationBranch.TextChanged, fcbFieldName.TextChanged, fcbCountryName.TextChanged, _
                fcbStateName.TextChanged, fcbCityName.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' A changed checkbox or free-text field only sets bDataChanged. The closing prompt depends on
    ''' this flag.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostalCode.TextChanged, _
                chkDisconOrganization.CheckedChanged, txtOrganizationCode.TextChanged, txtOrganizationNote.TextChanged, _
                txtRegistrationNo.TextChanged, txtPhoneNo.TextChanged, txtHandphone.TextChanged, txtFaxNo.TextChanged, txtLocationContact.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

#End Region

#End Region

#Region " Special Control "

#Region " Load Image "

    ''' <summary>
    ''' Remembers which of the five picture boxes was clicked and gives it a label in
    ''' sTargetPicture. A box whose name is not listed keeps the previous label.
    ''' </summary>
    Private Sub picPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.Click, picArtisticName.Click, picAccreditor.Click, picCertificationBody.Click, picTradeMark.Click

        picTargetPicture = CType(sender, PictureBox)

        Select Case picTargetPicture.Name
            Case "picLogo"
                sTargetPicture = "Logo"
            Case "picArtisticName"
                sTargetPicture = "Artistic Name"
            Case "picAccreditor"
                sTargetPicture = "Accreditor"
            Case "picCertificationBody"
                sTargetPicture = "Certification Body"
            Case "picTradeMark"
                sTargetPicture = "Trade Mark"
        End Select

        sbrDataGuard()

    End Sub

#End Region

#Region " Menu Command "

    ''' <summary>
    ''' After the dialog closes, an empty rsNewText means nothing is applied. Otherwise the affected
    ''' control gets the new text, and clsEagle.Translate is set to TRANSLATE_DATASET again. Grid
    ''' columns are refreshed only when rbReverse is set.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = TRANSLATE_DATASET
                If .rbReverse Then
                    batShowColumn_Translate()
                End If
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmChangeLabel.Dispose()

    End Sub

    ''' <summary>
    ''' Help text is read for this form's own name. The status panels are filled only when the grid
    ''' shows at least one row.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            If grdOrganization.VisibleRowCount > 0 Then
                With .pnlName
                    ' The branch is added in brackets only when there is one. For example, name
                    ' "X" with branch "Y" gives "X (Y)", and with no branch just "X".
                    If grdOrganization.psCompanyBranch = "" Then
                        .Text = grdOrganization.psCompanyName
                    Else
                        .Text = grdOrganization.psCompanyName & " (" & grdOrganization.psCompanyBranch & ")"
                    End If
                End With

                With .pnlStatus1
                    If bDisconCompanyPerson Then
                        .Text = clsEagle.譯句子("Company Discontinued")
                    Else
                        .Text = clsEagle.譯句子("Still continue")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Add if imported Company was Discontinued")
                End With

                With .pnlStatus2
                    If bOrganizationActive Then
                        .Text = clsEagle.譯句子("Organization active")
                    Else
                        .Text = clsEagle.譯句子("Organization inactive")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Discontinued if active")
                End With
            End If

            .ShowDialog()
        End With
        frmHelp.Dispose()


    End Sub

#End Region

#Region " Other "

    ''' <summary>
    ''' Picks the grid style for sRadioButton. An empty or unknown name falls back to
    ''' Particular_Auto. clsMDI.翻譯表格所有物件 is then run over the whole form again with
    ''' TRANSLATE_DATASET, just as on load, so the newly shown columns get the same treatment.
    ''' </summary>
    Private Sub batShowColumn_Translate()

        With grdOrganization
            Select Case sRadioButton
                Case "radParticular"
                    .ShowColumn = BusinessSuite2.OrganizationGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = BusinessSuite2.OrganizationGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = BusinessSuite2.OrganizationGrid.eGridStyle.Contact_Auto
                Case Else
                    .ShowColumn = BusinessSuite2.OrganizationGrid.eGridStyle.Particular_Auto
            End Select
        End With

        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

    End Sub

    ''' <summary>
    ''' Adds the typed field, country, state and city in that order. bSupportAdd is set so the
    ''' location handlers ignore the SelectedValue changes made here.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False
        bSupportAdd = True

        Try
            sSupportName = "Letterhead Image."

            With fcbFieldName
                ' sSupportName is updated before each step so that an error message names the step
                ' that failed. An exception skips every later step and sets bErrorCaught.
                sSupportName = "Field"

                clsEagle.增領域(.Text, EagleClass.ePOP.SYSTEM)
                ' The list is reloaded only when the add succeeded, so the new entry exists before
                ' the returned ID is selected.
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piFieldID

            End With

            With fcbCountryName
                sSupportName = "Country"

                clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piCountryID

            End With

            With fcbStateName
                sSupportName = "State"

                clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piStateID

            End With

            With fcbCityName
                sSupportName = "City"

                clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piCityID

            End With

        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
            bErrorCaught = True
        End Try
        ' Cleared after the Try block, so the location handlers work again whether or not a step
        ' failed.
        bSupportAdd = False
    End Sub

    ''' <summary>
    ''' Clears the form into a blank new record. bReset is held for the whole method so that every
    ''' change handler set off here ignores its event.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'Control
        bReset = True

        ' -1 makes dcbOrganizationName_SelectedIndexChanged look up a company for the next name
        ' and branch chosen.
        iOrganizationID = -1 ' Use to indicate added
        iCommunicationID = 0
        iCompanyID = 0

        'Organization
        txtOrganizationCode.ResetText()
        fcbFieldName.SelectedValue = 0

        dcbOrganizationName.ResetBox()
        dcbOrganizationBranch.ResetBox()

        txtRegistrationNo.ResetText()

        With chkDisconOrganization
            .Enabled = True
            .Checked = False
        End With

        fcbFieldName.ResetBox()
        fcbCurrencyName.SelectedValue = 0
        txtOrganizationNote.ResetText()

        'Address
        tMailAddress = ""

        afbAddressFormat.SelectedIndex = FORMAT_ADDRESS

        txtLocationContact.Text = ""
        txtPlace.ResetText()
        txtPostalCode.ResetText()

        fcbCityName.ResetBox()
        fcbStateName.ResetBox()
        fcbCountryName.ResetBox()

        txtPhoneNo.ResetText()
        txtHandphone.ResetText()
        txtFaxNo.ResetText()
        txtEmail.ResetText()
        txtWebSite.ResetText()

        txtLocationContact.ResetText()

        'LetterHead Image
        sbrPutImageToPictureBox(picLogo, gBlankImage)
        sbrPutImageToPictureBox(picArtisticName, gBlankImage)
        sbrPutImageToPictureBox(picAccreditor, gBlankImage)
        sbrPutImageToPictureBox(picCertificationBody, gBlankImage)
        sbrPutImageToPictureBox(picTradeMark, gBlankImage)

        ' Default letterhead sizes are in millimetres. In inch mode each value is divided by 25.4;
        ' for example the logo width 43.8 becomes about 1.724, shown with the three decimals set
        ' in sbrApplyOption.
        If bmm Then
            nudLogoWidth.Value = 43.8
            nudLogoHeight.Value = 35.4
            nudArtisticNameWidth.Value = 89.6
            nudArtisticNameHeight.Value = 10.4
            nudAccreditorWidth.Value = 20.8
            nudAccreditorHeight.Value = 20.8
            nudCertificationBodyWidth.Value = 20.8
            nudCertificationBodyHeight.Value = 20.8
            nudTradeMarkWidth.Value = 43.8
            nudTradeMarkHeight.Value = 35.4
        Else
            nudLogoWidth.Value = 43.8 / 25.4
            nudLogoHeight.Value = 35.4 / 25.4
            nudArtisticNameWidth.Value = 89.6 / 25.4
            nudArtisticNameHeight.Value = 10.4 / 25.4
            nudAccreditorWidth.Value = 20.8 / 25.4
            nudAccreditorHeight.Value = 20.8 / 25.4
            nudCertificationBodyWidth.Value = 20.8 / 25.4
            nudCertificationBodyHeight.Value = 20.8 / 25.4
            nudTradeMarkWidth.Value = 43.8 / 25.4
            nudTradeMarkHeight.Value = 35.4 / 25.4
        End If

        sTargetPicture = ""

        ' Called after all ten spinners hold their defaults, so the images are resized to the new
        ' sizes. The spinner handler itself does nothing while bReset is set.
        sbrImageResize()

        ' Unchecking raises chkLetterHeadImage_CheckedChanged, which disables the image group box
        ' and the size spinners.
        chkLetterHeadImage.Checked = False

        bDisconCompanyPerson = False
        bOrganizationActive = False
        ' Set after all fields are cleared, so the blank record starts out as unchanged.
        bDataChanged = False

        bReset = False
        sbrDataGuard()
        sbrVariable()
        dcbOrganizationName.Focus()
    End Sub

#End Region

#End Region

End Class
