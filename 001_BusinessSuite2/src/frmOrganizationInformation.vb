''' <summary>
''' Loads the organization record read with ID 0 into the form and writes it back on OK. On load it
''' reads organization, company, communication and letterhead image data through clsEagle and fills
''' the fields. On OK it writes lookup values, then communication and company, then the organization
''' row. bNotInitialize stays False during loading, so change handlers neither mark the form dirty
''' nor rebuild text; afterwards each edit sets bDataChanged, which the closing handler checks
''' before discarding. Address, phone and web fields feed sbrCreateLocationContact, and sbrDataGuard
''' enables OK and the image buttons from the current input. Image sizes are shown in mm or inches
''' according to a stored option, and clsNebula converts them for the preview boxes and for storage.
''' </summary>
Public Class frmOrganizationInformation
    'Define variable

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    'Variable
    Private gBlankImage As Byte()
    ''' <summary>
    ''' Selections remembered before an editor dialog opens, so they can be selected again after the
    ''' combo list is reloaded.
    ''' </summary>
    Private iLastCountryID, iLastStateID, iLastCityID As Integer
    Private iOrganizationID As Integer
    Private iLastFieldID As Integer
    ''' <summary>
    ''' Read on load; a company ID of zero or less makes OK insert new communication and company
    ''' rows instead of updating them, after which both fields hold the new IDs.
    ''' </summary>
    Private iCompanyID, iCommunicationID As Integer
    Private sAddress As String
    ''' <summary>
    ''' Display label of the picture box last clicked; it stays empty until one is clicked, which
    ''' keeps Load Image and Clear Image disabled.
    ''' </summary>
    Private sTargetPicture As String
    ''' <summary>
    ''' Formatted address from clsNebula.組地址, rebuilt with the location contact and on save, and
    ''' passed to the communication insert or update.
    ''' </summary>
    Private tMailAddress As String
    ''' <summary>
    ''' "mm" or "Inch", set in sbrApplyOption and passed to every clsNebula size conversion so the
    ''' numeric boxes are read in that unit.
    ''' </summary>
    Private sMeasurement As String
    ''' <summary>
    ''' The picture box last clicked; Load Image and Clear Image act on it.
    ''' </summary>
    Private picTargetPicture As New PictureBox
    ''' <summary>
    ''' False until the end of Load; while False, change handlers don't mark the form dirty,
    ''' sbrCreateLocationContact does nothing and sbrDataGuard leaves the buttons alone.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' bDataChanged is the dirty flag checked on closing; bmm is True when sizes are in
    ''' millimetres; bErrorCaught records a failure in btnOK so the organization update is skipped.
    ''' </summary>
    Private bDataChanged, bmm, bErrorCaught As Boolean
    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    Private ctlForm, ctlContainer As Control
    Private htSI As New Hashtable  'All Support Info (Name, Value Pair) of Pressing , Screen Translation Info also

    Private sSupportName, sQueryString As String    'Support Name for Error Handling
    Private aRegMsg() As String                     'StringArray Message for RegisterBox
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' True only while btnOK writes lookup values, so reselecting the city, state and country
    ''' combos there neither cascades selections nor overwrites the location contact.
    ''' </summary>
    Private bSupportAdd As Boolean
    Private StatusForm As frmStatus

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Gives clsEagle and clsMDI the connection settings held by mdiBusinessSuite2 and reads two
    ''' stored options for the current organization. Assigning chkLetterHeadImage.Checked fires its
    ''' CheckedChanged handler, which enables or disables the image controls to match.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD

            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            chkLetterHeadImage.Checked = .取選擇值("chkLetterHeadImage", mdiBusinessSuite2.ORGANIZATION_ID)

            ' True leaves the size boxes' precision and limits as they are; False switches all ten
            ' boxes to inches.
            bmm = .取選擇值("radmm", mdiBusinessSuite2.ORGANIZATION_ID)
            If bmm Then
                sMeasurement = "mm"
            Else
                sMeasurement = "Inch"
                lblUnit.Text = clsEagle.譯句子("Unit(Inch)")
                nudLogoWidth.DecimalPlaces = 3
                ' New Decimal(2165, 0, 0, False, 2) is 2165 scaled by 10^2, so each inch box
                ' allows three decimals up to 21.65.
                nudLogoWidth.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudLogoHeight.DecimalPlaces = 3
                Me.nudLogoHeight.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudArtisticNameWidth.DecimalPlaces = 3
                Me.nudArtisticNameWidth.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudArtisticNameHeight.DecimalPlaces = 3
                Me.nudArtisticNameHeight.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudAccreditorWidth.DecimalPlaces = 3
                Me.nudAccreditorWidth.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudAccreditorHeight.DecimalPlaces = 3
                Me.nudAccreditorHeight.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudCertificationBodyWidth.DecimalPlaces = 3
                Me.nudCertificationBodyWidth.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudCertificationBodyHeight.DecimalPlaces = 3
                Me.nudCertificationBodyHeight.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudTradeMarkWidth.DecimalPlaces = 3
                Me.nudTradeMarkWidth.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
                Me.nudTradeMarkHeight.DecimalPlaces = 3
                Me.nudTradeMarkHeight.Maximum = New Decimal(2165, 0, 0, False, CType(2, Byte))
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

    ''' <summary>
    ''' Each FieldComboBox gets its display field and loads its list; Load calls this before
    ''' assigning SelectedValue to these combos.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With fcbFieldName
            .DisplayField = FieldComboBox.eField.Field
            .LoadDataSet()
        End With

        With fcbCityName
            .DisplayField = FieldComboBox.eField.CityName
            .LoadDataSet()
        End With

        With fcbStateName
            .DisplayField = FieldComboBox.eField.StateName
            .LoadDataSet()
        End With

        With fcbCountryName
            .DisplayField = FieldComboBox.eField.CountryName
            .LoadDataSet()
        End With

    End Sub

    ''' <summary>
    ''' Walks every top-level control and hands it to sbrScanControl for its tooltip.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the tooltip from clsMDI.載幫助 for this form and control name, translated through
    ''' clsEagle. It recurses into children only when the control's type is listed in
    ''' clsMDI.ContainerType, so controls nested in other types get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            'HelpTip Text
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order matters here: options come first because bmm decides which conversion the sizes use,
    ''' combos are loaded before their values are set, and gBlankImage is captured from picLogo
    ''' before any stored image replaces it. bNotInitialize is set only at the end so none of these
    ''' assignments count as user changes.
    ''' </summary>
    Private Sub frmOrganizationInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Taken while picLogo still shows its initial image; sbrPutImageToPictureBox below falls
        ' back to it for empty stored images.
        gBlankImage = fxReadPictureBoxToImage(Me.picLogo)
        With clsEagle

            'Get Organization detail.
            .讀組織(0)
            ' The organization read supplies the communication and company IDs that drive the next
            ' two reads.
            iCommunicationID = .piCommunicationID
            iCompanyID = .piCompanyID

            txtLocationContact.Text = .ptLocationContact
            'Get Company Detail
            .讀公司(iCompanyID)
            fcbFieldName.SelectedValue = .piFieldID
            txtOrganizationCode.Text = .psCompanyCode
            txtOrganizationName.Text = .psCompanyName
            txtOrganizationBranch.Text = .psCompanyBranch
            txtRegistrationNo.Text = .psRegistrationNo
            txtOrganizationNote.Text = .ptOrganizationNote
            txtLocationContact.Text = .ptLocationContact

            'Get Communication Detail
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

            tMailAddress = .ptMailAddress

            'Get ImageSetting
            .讀組織標誌尺寸(0)

            ' Stored sizes divided by 57.6 give the millimetre values; for inches the result is
            ' further divided by 25.4. Example: a stored width of 576 shows as 10 mm, or about
            ' 0.394 inch.
            If bmm Then
                nudLogoWidth.Value = .piLogoWidth / 57.6
                nudLogoHeight.Value = .piLogoHeight / 57.6
                Me.nudArtisticNameWidth.Value = .piArtisticNameWidth / 57.6
                Me.nudArtisticNameHeight.Value = .piArtisticNameHeight / 57.6
                Me.nudAccreditorWidth.Value = .piAccreditorWidth / 57.6
                Me.nudAccreditorHeight.Value = .piAccreditorHeight / 57.6
                Me.nudCertificationBodyWidth.Value = .piCertificationBodyWidth / 57.6
                Me.nudCertificationBodyHeight.Value = .piCertificationBodyHeight / 57.6
                Me.nudTradeMarkWidth.Value = .piTradeMarkWidth / 57.6
                Me.nudTradeMarkHeight.Value = .piTradeMarkHeight / 57.6
            Else
                nudLogoWidth.Value = .piLogoWidth / 57.6 / 25.4
                nudLogoHeight.Value = .piLogoHeight / 57.6 / 25.4
                Me.nudArtisticNameWidth.Value = .piArtisticNameWidth / 57.6 / 25.4
                Me.nudArtisticNameHeight.Value = .piArtisticNameHeight / 57.6 / 25.4
                Me.nudAccreditorWidth.Value = .piAccreditorWidth / 57.6 / 25.4
                Me.nudAccreditorHeight.Value = .piAccreditorHeight / 57.6 / 25.4
                Me.nudCertificationBodyWidth.Value = .piCertificationBodyWidth / 57.6 / 25.4
                Me.nudCertificationBodyHeight.Value = .piCertificationBodyHeight / 57.6 / 25.4
                Me.nudTradeMarkWidth.Value = .piTradeMarkWidth / 57.6 / 25.4
                Me.nudTradeMarkHeight.Value = .piTradeMarkHeight / 57.6 / 25.4
            End If

            sbrPutImageToPictureBox(picLogo, .pgLogo)
            sbrPutImageToPictureBox(picArtisticName, .pgArtisticName)
            sbrPutImageToPictureBox(picAccreditor, .pgAccreditor)
            sbrPutImageToPictureBox(picCertificationBody, .pgCertificationBody)
            sbrPutImageToPictureBox(picTradeMark, .pgTradeMark)
            ' Sizes the preview boxes from the values just assigned.
            sbrImageResize()
        End With
        ' From here on handlers treat changes as user edits; the form starts clean and
        ' sbrDataGuard sets the button states for the loaded data.
        bNotInitialize = True
        bDataChanged = False
        sbrDataGuard()
        txtOrganizationName.Focus()
    End Sub

    ''' <summary>
    ''' With unsaved changes the user must confirm; answering No cancels closing and keeps the form
    ''' in FORM_OPEN_ARRAYLIST, otherwise its name is removed. btnOK clears bDataChanged before
    ''' closing, so a successful save never prompts.
    ''' </summary>
    Private Sub frmOrganizationInformation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged = True Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub


#Region "Data Change Region send SystemChange request if the NotSystemChange property set to TRUE"
    ''' <summary>
    ''' Acts only on changes flagged by NotSystemChange and not during save. It selects the city's
    ''' state; when that state ID is 0, it takes the country straight from the city instead. Then it
    ''' regenerates the location contact and marks the form dirty once loading is done.
    ''' </summary>
    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
        If fcbCityName.NotSystemChange = True And bSupportAdd = False Then
            fcbStateName.SelectedValue = clsEagle.取城市之州證(fcbCityName.SelectedValue)
            If clsEagle.取城市之州證(fcbCityName.SelectedValue) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(fcbCityName.SelectedValue)
            End If
            sbrCreateLocationContact()
            If bNotInitialize = True Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Selects the state's country, then regenerates the location contact and marks the form dirty
    ''' as the city handler does.
    ''' </summary>
    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
        If fcbStateName.NotSystemChange = True And bSupportAdd = False Then
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(fcbStateName.SelectedValue)
            sbrCreateLocationContact()
            If bNotInitialize = True Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A country change does not cascade; it only regenerates the contact text and marks the form
    ''' dirty.
    ''' </summary>
    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
        If fcbCountryName.NotSystemChange = True And bSupportAdd = False Then
            sbrCreateLocationContact()
            If bNotInitialize = True Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the image group and all ten size boxes together; it also fires when
    ''' sbrApplyOption assigns the stored value.
    ''' </summary>
    Private Sub chkLetterHeadImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLetterHeadImage.CheckedChanged
        If chkLetterHeadImage.Checked = True Then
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

    ''' <summary>
    ''' Any size change resizes the previews at once; during Load the values set there resize
    ''' without marking the form dirty.
    ''' </summary>
    Private Sub nudForImage_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLogoWidth.ValueChanged, nudArtisticNameHeight.ValueChanged, nudArtisticNameWidth.ValueChanged, nudLogoHeight.ValueChanged, _
        nudAccreditorHeight.ValueChanged, nudCertificationBodyHeight.ValueChanged, nudCertificationBodyWidth.ValueChanged, nudAccreditorWidth.ValueChanged, nudTradeMarkHeight.ValueChanged, nudTradeMarkWidth.ValueChanged
        sbrImageResize()
        If bNotInitialize = True Then bDataChanged = True
    End Sub

    ''' <summary>
    ''' These four fields also take part in fxDataError, so besides rebuilding the contact text and
    ''' flagging a change, this re-runs sbrDataGuard to update the OK button.
    ''' </summary>
    Private Sub txtOrganizationName_TextChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebSite.TextChanged, txtPlace.TextChanged, txtEmail.TextChanged, txtOrganizationName.TextChanged
        If bNotInitialize = True Then
            sbrCreateLocationContact()
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Fields that appear in the location contact but not in fxDataError: the contact is rebuilt
    ''' and the form marked dirty without re-checking the OK button.
    ''' </summary>
    Private Sub LocationContact_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostalCode.TextChanged, txtPhoneNo.TextChanged, txtHandphone.TextChanged, _
    txtFaxNo.TextChanged, fcbCountryName.TextChanged, fcbStateName.TextChanged, fcbCityName.TextChanged
        If bNotInitialize = True Then
            sbrCreateLocationContact()
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Fields outside the generated contact only mark the form dirty. txtLocationContact is among
    ''' them, so each regeneration by sbrCreateLocationContact also flags a change.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrganizationCode.TextChanged, txtRegistrationNo.TextChanged, txtLocationContact.TextChanged, txtOrganizationNote.TextChanged, txtOrganizationBranch.TextChanged, fcbFieldName.SelectedIndexChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Records which picture box was clicked and its label for dialog titles and messages, then
    ''' lets sbrDataGuard enable Load Image and Clear Image.
    ''' </summary>
    Private Sub picPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click, picAccreditor.Click, picTradeMark.Click, picCertificationBody.Click, picArtisticName.Click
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


    ''' <summary>
    ''' Opens the tutorial page built from the DOMAIN, PRODUCT_ID and PRODUCT_VERSION settings; if
    ''' starting the browser throws, the same address is shown in a message instead.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=147" & "#Open_Organization_Information")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=147" & "#Open_Organization_Information' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' When the label-change dialog returns non-empty text, the affected controls are retranslated
    ''' through clsMDI and clsEagle.Translate is assigned TRANSLATE_DATASET again for later
    ''' translations here. The dialog is disposed in either case.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frm As New frmChangeLabel
        With frm
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog with the title and note that clsEagle.讀幫助 loads for this form's name,
    ''' shows it modally, then disposes it.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frm As New frmHelp
        With frm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#Region "Image Load/Clear"
    ''' <summary>
    ''' Does nothing until a picture box has been clicked.
    ''' </summary>
    Private Sub btnLoadImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
        If sTargetPicture <> "" Then sbrOpenImageToPictureBox(Me.picTargetPicture)
    End Sub


    ''' <summary>
    ''' After OK confirmation, replaces the selected image with gBlankImage, resets both size boxes
    ''' of that image to its default in the current unit and marks the form dirty.
    ''' </summary>
    Private Sub btnClearImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearImage.Click
        If sTargetPicture <> "" Then
            mbrOkCancel = MsgBox("'" & sTargetPicture & clsEagle.譯句子("' will be Cleared!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Clear Image"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                sbrPutImageToPictureBox(picTargetPicture, gBlankImage)
                If bmm Then
                    Select Case picTargetPicture.Name
                        Case "picLogo"
                            nudLogoWidth.Value = 43.8D
                            nudLogoHeight.Value = 35.4D
                        Case "picArtisticName"
                            nudArtisticNameWidth.Value = 89.6D
                            nudArtisticNameHeight.Value = 10.4D
                        Case "picAccreditor"
                            Me.nudAccreditorWidth.Value = 20.8D
                            Me.nudAccreditorHeight.Value = 20.8D
                        Case "picCertificationBody"
                            Me.nudCertificationBodyWidth.Value = 20.8D
                            Me.nudCertificationBodyHeight.Value = 20.8D
                        Case "picTradeMark"
                            Me.nudTradeMarkWidth.Value = 43.8D
                            Me.nudTradeMarkHeight.Value = 35.4D
                    End Select
                Else
                    ' Inch defaults are the millimetre defaults divided by 25.4: 43.8 gives
                    ' 1.7244..., 35.4 gives 1.3937..., 89.6 gives 3.5276..., 10.4 gives 0.4094...
                    ' and 20.8 gives 0.8189....
                    Select Case picTargetPicture.Name
                        Case "picLogo"
                            nudLogoWidth.Value = 1.7244094488189D
                            nudLogoHeight.Value = 1.39370078740157D
                        Case "picArtisticName"
                            nudArtisticNameWidth.Value = 3.52755905511811D
                            nudArtisticNameHeight.Value = 0.409448818897638D
                        Case "picAccreditor"
                            Me.nudAccreditorWidth.Value = 0.818897637795276D
                            Me.nudAccreditorHeight.Value = 0.818897637795276D
                        Case "picCertificationBody"
                            Me.nudCertificationBodyWidth.Value = 0.818897637795276D
                            Me.nudCertificationBodyHeight.Value = 0.818897637795276D
                        Case "picTradeMark"
                            Me.nudTradeMarkWidth.Value = 1.7244094488189D
                            Me.nudTradeMarkHeight.Value = 1.39370078740157D
                    End Select
                End If
                bDataChanged = True
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Saves in steps, each labelled in sSupportName so an error message names the step reached.
    ''' bSupportAdd stays raised for the whole Try block. Lookup values go first because the
    ''' communication and company writes take their IDs, and the organization update goes last
    ''' because it needs iCompanyID, which the insert branch can change. Any exception skips the
    ''' organization update and keeps the form open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        bSupportAdd = True
        bErrorCaught = False
        Try
            'Remark:Save LetterHeadImage Setting
            sSupportName = "Letterhead Image."
            clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, chkLetterHeadImage.Name, chkLetterHeadImage.Checked, EagleClass.ePOP.SYSTEM)
            'Field
            With fcbFieldName
                sSupportName = "Field"
                ' The typed text is passed to clsEagle; the combo list is reloaded only when
                ' pbSuccess is set, and in both cases the ID clsEagle reports afterwards is
                ' selected. Country, state and city below follow the same pattern.
                clsEagle.增領域(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piFieldID
            End With
            With fcbCountryName
                sSupportName = "Country"
                clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piCountryID
            End With

            With fcbStateName
                sSupportName = "State"
                clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piStateID
            End With

            With fcbCityName
                sSupportName = "City"
                clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piCityID
            End With

            ' Rebuilt directly because sbrCreateLocationContact does nothing while bSupportAdd is
            ' True.
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, mdiBusinessSuite2.FORMAT_ADDRESS, mdiBusinessSuite2.COMMA)

            ' No company row yet: communication is inserted first so its new ID can be passed to
            ' the company insert.
            If iCompanyID <= 0 Then
                'Insert Communication
                clsEagle.增通訊(txtPlace.Text, txtPostalCode.Text, fcbCityName.SelectedValue, fcbStateName.SelectedValue, fcbCountryName.SelectedValue, txtWebSite.Text, _
                txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, mdiBusinessSuite2.FORMAT_ADDRESS, EagleClass.ePOP.SYSTEM)
                iCommunicationID = clsEagle.piCommunicationID
                'Insert Company
                clsEagle.增公司(iCommunicationID, fcbFieldName.SelectedValue, txtOrganizationCode.Text, txtOrganizationName.Text, txtOrganizationBranch.Text, txtRegistrationNo.Text, txtOrganizationNote.Text, False, EagleClass.ePOP.SYSTEM)
                iCompanyID = clsEagle.piCompanyID

            Else
                'Update Communication
                sSupportName = "Communication"
                ' Both updates reuse the IDs read in Load.
                clsEagle.改通訊(iCommunicationID, txtPlace.Text, txtPostalCode.Text, fcbCityName.SelectedValue, fcbStateName.SelectedValue, fcbCountryName.SelectedValue, txtWebSite.Text, _
                txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, mdiBusinessSuite2.FORMAT_ADDRESS, EagleClass.ePOP.SYSTEM)
                'Update Company
                sSupportName = "Company"
                clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, fcbFieldName.SelectedValue, txtOrganizationCode.Text, txtOrganizationName.Text, txtOrganizationBranch.Text, txtRegistrationNo.Text, txtOrganizationNote.Text, False, EagleClass.ePOP.SYSTEM)

            End If
        Catch ex As Exception
            ' Shows the translated step label with the exception text; bErrorCaught then blocks
            ' the organization update.
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
            bErrorCaught = True
        End Try

        ' Cleared before regeneration so sbrCreateLocationContact can run; an empty contact is
        ' filled in from the saved fields.
        bSupportAdd = False
        If txtLocationContact.Text = "" Then
            sbrCreateLocationContact()
        End If
        ' Images come from the picture boxes, with gBlankImage for empty ones, and each size is
        ' converted with clsNebula.變長度為點 in the current unit.
        If bErrorCaught = False Then
            'Update Organization Must Be Last
            With clsNebula
                'Update Organization
                clsEagle.改組織(0, iCompanyID, 0, txtOrganizationNote.Text, txtLocationContact.Text, False, fxReadPictureBoxToImage(picLogo), fxReadPictureBoxToImage(picArtisticName), fxReadPictureBoxToImage(picAccreditor), fxReadPictureBoxToImage(picCertificationBody), fxReadPictureBoxToImage(picTradeMark), .變長度為點(nudLogoWidth.Value, sMeasurement), _
                .變長度為點(nudLogoHeight.Value, sMeasurement), .變長度為點(nudArtisticNameWidth.Value, sMeasurement), .變長度為點(nudArtisticNameHeight.Value, sMeasurement), .變長度為點(nudAccreditorWidth.Value, sMeasurement), .變長度為點(nudAccreditorHeight.Value, sMeasurement), _
                .變長度為點(nudCertificationBodyWidth.Value, sMeasurement), .變長度為點(nudCertificationBodyHeight.Value, sMeasurement), .變長度為點(nudTradeMarkWidth.Value, sMeasurement), .變長度為點(nudTradeMarkHeight.Value, sMeasurement), EagleClass.ePOP.ALL)

            End With
            ' Cleared so the Closing handler does not prompt after a save.
            bDataChanged = False
            Me.Close()
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Organization adding / correction aborted!"))
        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#Region "Edit Button"

    ''' <summary>
    ''' The current city ID is remembered; when rbChanged reports an edit, the list is reloaded and
    ''' that ID is selected again.
    ''' </summary>
    Private Sub btnEditCityName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCityName.Click
        iLastCityID = fcbCityName.SelectedValue
        Dim FCBEditor As New frmCommonEditor

        With FCBEditor
            .Icon = Me.Icon
            .riIdentity = fcbCityName.SelectedValue
            .rsFormText = clsEagle.譯句子("City Editor ")
            .rsColumnName = clsEagle.譯句子("City")

            .EditColumn = frmCommonEditor.eColumnName.CityName
            .ShowDialog()
        End With
        If FCBEditor.rbChanged = True Then
            fcbCityName.LoadDataSet()
            fcbCityName.SelectedValue = iLastCityID
        End If
        FCBEditor.Dispose()
    End Sub


    ''' <summary>
    ''' Same pattern as the city editor, for the state list.
    ''' </summary>
    Private Sub btnEditStateName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditStateName.Click
        iLastStateID = fcbStateName.SelectedValue
        Dim FCBEditor As New frmCommonEditor

        With FCBEditor
            .Icon = Me.Icon
            .riIdentity = fcbStateName.SelectedValue
            .rsFormText = clsEagle.譯句子("State Editor ")
            .rsColumnName = clsEagle.譯句子("State")

            .EditColumn = frmCommonEditor.eColumnName.StateName
            .ShowDialog()
        End With
        If FCBEditor.rbChanged = True Then
            fcbStateName.LoadDataSet()
            fcbStateName.SelectedValue = iLastStateID
        End If
        FCBEditor.Dispose()
    End Sub

    ''' <summary>
    ''' Same pattern as the city editor, for the country list.
    ''' </summary>
    Private Sub btnEditCountryName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click
        iLastCountryID = fcbCountryName.SelectedValue
        Dim FCBEditor As New frmCommonEditor

        With FCBEditor
            .Icon = Me.Icon
            .riIdentity = fcbCountryName.SelectedValue
            .rsFormText = clsEagle.譯句子("Country Editor ")
            .rsColumnName = clsEagle.譯句子("Country")

            .EditColumn = frmCommonEditor.eColumnName.CountryName
            .ShowDialog()
        End With
        If FCBEditor.rbChanged = True Then
            fcbCountryName.LoadDataSet()
            fcbCountryName.SelectedValue = iLastCountryID
        End If
        FCBEditor.Dispose()
    End Sub


    ''' <summary>
    ''' Same pattern as the city editor, for the field list.
    ''' </summary>
    Private Sub btnEditFieldName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditFieldName.Click
        iLastFieldID = fcbFieldName.SelectedValue
        Dim FCBEditor As New frmCommonEditor

        With FCBEditor
            .Icon = Me.Icon
            .riIdentity = fcbFieldName.SelectedValue
            .rsFormText = clsEagle.譯句子("Field Editor ")
            .rsColumnName = clsEagle.譯句子("Field")

            .EditColumn = frmCommonEditor.eColumnName.FieldName
            .ShowDialog()
        End With
        If FCBEditor.rbChanged = True Then
            fcbFieldName.LoadDataSet()
            fcbFieldName.SelectedValue = iLastFieldID
        End If
        FCBEditor.Dispose()
    End Sub
#End Region

#Region "常用程式"

    ''' <summary>
    ''' Regenerates txtLocationContact from the address, web, email, phone and fax fields,
    ''' overwriting any manual text; it does nothing before loading finishes or while saving. The
    ''' first line is the formatted address, the web and email part follows only when either is
    ''' filled, then the phone part.
    ''' </summary>
    Private Sub sbrCreateLocationContact()
        If bNotInitialize And bSupportAdd = False Then
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, mdiBusinessSuite2.FORMAT_ADDRESS, mdiBusinessSuite2.COMMA)
            Dim WebMailAddress, TelHandPhone As String
            ' Four cases. Example: website "a.com" with an empty email gives the translated "Web
            ' Site: " label, "a.com" and a line break.
            If Trim(txtWebSite.Text) <> "" And Trim(txtEmail.Text) <> "" Then
                WebMailAddress = clsEagle.譯句子("Web Site: ") & Trim(txtWebSite.Text) & clsEagle.譯句子(" Email: ") & Trim(txtEmail.Text) & vbNewLine

            ElseIf Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "" Then
                WebMailAddress = ""
            ElseIf Trim(txtWebSite.Text) <> "" Then
                WebMailAddress = clsEagle.譯句子("Web Site: ") & Trim(txtWebSite.Text) & vbNewLine
            Else
                WebMailAddress = clsEagle.譯句子("Email: ") & Trim(txtEmail.Text) & vbNewLine
            End If

            ' Example: phone 123, handphone 456 and fax 789 give the Tel No. label, "123, 456",
            ' then the Fax No. label and "789". With both phones empty and only a fax, the text
            ' starts with the fax label's leading space, which the final Trim removes.
            If Trim(txtPhoneNo.Text) <> "" And Trim(txtHandphone.Text) <> "" Then
                TelHandPhone = clsEagle.譯句子("Tel No.: ") & Trim(txtPhoneNo.Text) & ", " & Trim(txtHandphone.Text)
            ElseIf Trim(txtPhoneNo.Text) = "" And Trim(txtHandphone.Text) = "" Then
                TelHandPhone = ""
            ElseIf Trim(txtPhoneNo.Text) <> "" Then
                TelHandPhone = clsEagle.譯句子("Tel No.: ") & Trim(txtPhoneNo.Text)
            Else
                TelHandPhone = clsEagle.譯句子("Handphone: ") & Trim(txtHandphone.Text)
            End If
            If Trim(txtFaxNo.Text) <> "" Then
                TelHandPhone = TelHandPhone & clsEagle.譯句子(" Fax No.: ") & txtFaxNo.Text
            End If
            txtLocationContact.Text = tMailAddress & vbNewLine _
             & WebMailAddress & Trim(TelHandPhone)
        End If
    End Sub

    ''' <summary>
    ''' Reset clears any earlier dialog settings before it is titled with the target's label and
    ''' opened in the user's documents folder. Cancelling leaves the image and the dirty flag
    ''' unchanged.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As Windows.Forms.PictureBox)
        With OpenFileDialog1
            .Reset()
            .Title = clsEagle.譯句子("Load ") & sTargetPicture
            .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen file is read into memory, so it is not kept open while the image is in use.
            Dim oldImage As System.Drawing.Image = _PictureBox.Image
            _PictureBox.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)))
            ' The old image is disposed only after the new one is assigned, so the box never shows
            ' a disposed image.
            If Not oldImage Is Nothing Then oldImage.Dispose()
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Returns bytes for storage: gBlankImage when the box has no image, otherwise the image
    ''' encoded in its own RawFormat.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As Windows.Forms.PictureBox) As Byte()
        If _PictureBox.Image Is Nothing Then
            fxReadPictureBoxToImage = gBlankImage
        Else

            Dim Buffer As System.IO.MemoryStream

            Buffer = New System.IO.MemoryStream
            _PictureBox.Image.Save(Buffer, _PictureBox.Image.RawFormat)

            fxReadPictureBoxToImage = Buffer.ToArray

        End If
    End Function


    ''' <summary>
    ''' Null or zero-length input shows gBlankImage instead. The stream is left open because an
    ''' Image created by Image.FromStream needs its stream for its lifetime.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As Windows.Forms.PictureBox, ByVal _Image() As Byte)
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If
        Dim Buffer As System.IO.MemoryStream

        Buffer = New System.IO.MemoryStream(_Image)
        _PictureBox.Image = System.Drawing.Image.FromStream(Buffer)
    End Sub


    ''' <summary>
    ''' Converts each size to pixels in the current unit through clsNebula; a zero value leaves that
    ''' dimension of the preview unchanged.
    ''' </summary>
    Private Sub sbrImageResize()
        With clsNebula

            If nudLogoWidth.Value <> 0 Then picLogo.Width = .變長度為像素(nudLogoWidth.Value, sMeasurement)
            If nudLogoHeight.Value <> 0 Then picLogo.Height = .變長度為像素(nudLogoHeight.Value, sMeasurement)
            If nudArtisticNameWidth.Value <> 0 Then picArtisticName.Width = .變長度為像素(nudArtisticNameWidth.Value, sMeasurement)
            If nudArtisticNameHeight.Value <> 0 Then picArtisticName.Height = .變長度為像素(nudArtisticNameHeight.Value, sMeasurement)
            If nudAccreditorWidth.Value <> 0 Then picAccreditor.Width = .變長度為像素(nudAccreditorWidth.Value, sMeasurement)
            If nudAccreditorHeight.Value <> 0 Then picAccreditor.Height = .變長度為像素(nudAccreditorHeight.Value, sMeasurement)
            If nudCertificationBodyWidth.Value <> 0 Then picCertificationBody.Width = .變長度為像素(nudCertificationBodyWidth.Value, sMeasurement)
            If nudCertificationBodyHeight.Value <> 0 Then picCertificationBody.Height = .變長度為像素(nudCertificationBodyHeight.Value, sMeasurement)
            If nudTradeMarkWidth.Value <> 0 Then picTradeMark.Width = .變長度為像素(nudTradeMarkWidth.Value, sMeasurement)
            If nudTradeMarkHeight.Value <> 0 Then picTradeMark.Height = .變長度為像素(nudTradeMarkHeight.Value, sMeasurement)

        End With
    End Sub

    ''' <summary>
    ''' True when the organization name is blank, when place, website and email are all blank (any
    ''' one of them is enough), or when any size box reports IsError. Example: name "A" with an
    ''' empty place and website but email "x@y" passes.
    ''' </summary>
    Private Function fxDataError() As Boolean

        fxDataError = False
        If Trim(txtOrganizationName.Text) = "" _
        Or (Trim(txtPlace.Text) = "" And Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "") _
        Or Me.nudLogoWidth.IsError _
        Or Me.nudLogoHeight.IsError _
        Or Me.nudArtisticNameWidth.IsError _
        Or Me.nudArtisticNameHeight.IsError _
        Or Me.nudAccreditorWidth.IsError _
        Or Me.nudAccreditorHeight.IsError _
        Or Me.nudCertificationBodyWidth.IsError _
        Or Me.nudCertificationBodyHeight.IsError _
        Or Me.nudTradeMarkWidth.IsError _
        Or Me.nudTradeMarkHeight.IsError Then
            fxDataError = True
        End If

    End Function

    ''' <summary>
    ''' Acts only after loading: OK is enabled exactly when fxDataError is False, and the image
    ''' buttons once a picture has been chosen. It runs from Load, picture clicks and the four
    ''' fields handled by txtOrganizationName_TextChange.
    ''' </summary>
    Private Sub sbrDataGuard()

        If bNotInitialize = True Then

            If fxDataError() = True Then
                Me.btnOK.Enabled = False
            Else
                Me.btnOK.Enabled = True
            End If

            If sTargetPicture = "" Then
                btnLoadImage.Enabled = False
                btnClearImage.Enabled = False
            Else
                btnLoadImage.Enabled = True
                btnClearImage.Enabled = True
            End If

        End If

    End Sub
#End Region

End Class
