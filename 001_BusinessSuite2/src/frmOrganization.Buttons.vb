' Button handlers for the organization form: they import stored images and sizes, load or clear
' one picture box, save an organization, edit the lookup lists and import from a master record.
' Saving runs in a fixed chain: a communication record first, then a company that takes the
' communication ID, then the organization that takes the company ID, with each ID read back from
' clsEagle properties after its call. The handlers share form-level state: mbrOkCancel for
' confirmations, bErrorCaught to stop the chain, bDataChanged for unsaved edits, and bImport while
' values are loaded programmatically. Sizes are edited as lengths in sMeasurement units but passed
' to clsEagle as points.
Imports NebulaClassLibrary.NebulaClass

Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form

#Region "global & string"

#End Region

#Region "Controls"
#End Region

#Region "Picture"
#Region "Click & Reset"
    ''' <summary>
    ''' Replaces all five pictures and their ten size boxes with the values clsEagle loads, but only
    ''' after the user confirms, since the current images and sizes are overwritten.
    ''' </summary>
    Private Sub btnImportImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnImportImage.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Import Image & its setting from HQ!" & vbNewLine & _
                                             "Existing images & setting will be lost!"), _
                             MsgBoxStyle.OkCancel, _
                             clsEagle.譯句子("Import Image From HQ"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            bImport = True

            With clsEagle
                ' This call must run before the reads below, because the pi... sizes and pg...
                ' images are read from clsEagle's properties right after it.
                .讀組織標誌尺寸(0)

                ' Sizes arrive in points and are turned into lengths in sMeasurement units; the
                ' save handlers apply the reverse conversion with the same sMeasurement, so both
                ' must agree.
                nudLogoWidth.Value() = clsNebula.變點為長度(.piLogoWidth, sMeasurement)
                nudLogoHeight.Value() = clsNebula.變點為長度(.piLogoHeight, sMeasurement)

                nudArtisticNameWidth.Value() = clsNebula.變點為長度(.piArtisticNameWidth, sMeasurement)
                nudArtisticNameHeight.Value() = clsNebula.變點為長度(.piArtisticNameHeight, sMeasurement)
                nudAccreditorWidth.Value() = clsNebula.變點為長度(.piAccreditorWidth, sMeasurement)
                nudAccreditorHeight.Value() = clsNebula.變點為長度(.piAccreditorHeight, sMeasurement)
                nudCertificationBodyWidth.Value() = clsNebula.變點為長度(.piCertificationBodyWidth, sMeasurement)
                nudCertificationBodyHeight.Value() = clsNebula.變點為長度(.piCertificationBodyHeight, sMeasurement)
                nudTradeMarkWidth.Value() = clsNebula.變點為長度(.piTradeMarkWidth, sMeasurement)
                nudTradeMarkHeight.Value() = clsNebula.變點為長度(.piTradeMarkHeight, sMeasurement)

                '第3步讀取和顯示
                sbrPutImageToPictureBox(picLogo, .pgLogo)
                sbrPutImageToPictureBox(picArtisticName, .pgArtisticName)
                sbrPutImageToPictureBox(picAccreditor, .pgAccreditor)
                sbrPutImageToPictureBox(picCertificationBody, .pgCertificationBody)
                sbrPutImageToPictureBox(picTradeMark, .pgTradeMark)

                ' Runs once, after every image and size box has its new value.
                sbrImageResize()
            End With

            ' The form now holds unsaved data; bImport is True only while the values above are
            ' being written and is lowered afterwards.
            bDataChanged = True
            bImport = False
        End If
    End Sub

    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnLoadImage.Click
        ' sTargetPicture and picTargetPicture name the picture box picked for editing; an empty
        ' string means nothing is picked, so the button does nothing.
        If sTargetPicture <> "" Then
            sbrOpenImageToPictureBox(picTargetPicture)
        End If
    End Sub

    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnClearImage.Click
        If sTargetPicture <> "" Then
            mbrOkCancel = MsgBox(sTargetPicture & " for '" & dcbOrganizationName.Text & "(" & dcbOrganizationBranch.Text & ")' will be clear!", _
                                 MsgBoxStyle.OkCancel, _
                                 "Clear Image")
            If mbrOkCancel = MsgBoxResult.Ok Then
                ' The cleared box gets the shared gBlankImage rather than being left empty, so the
                ' save path still reads an image from it.
                sbrPutImageToPictureBox(picTargetPicture, gBlankImage)

                '第5步 重置標誌長寬
                If bmm Then
                    ' Matching is by the control's Name string, so a renamed picture box would
                    ' fall through every Case and keep its old sizes.
                    Select Case picTargetPicture.Name
                        Case "picLogo"
                            nudLogoWidth.Value() = 43.8D
                            nudLogoHeight.Value() = 35.4D
                        Case "picArtisticName"
                            nudArtisticNameWidth.Value() = 89.6D
                            nudArtisticNameHeight.Value() = 10.4D
                        Case "picAccreditor"
                            nudAccreditorWidth.Value() = 20.8D
                            nudAccreditorHeight.Value() = 20.8D
                        Case "picCertificationBody"
                            nudCertificationBodyWidth.Value() = 20.8D
                            nudCertificationBodyHeight.Value() = 20.8D
                        Case "picTradeMark"
                            nudTradeMarkWidth.Value() = 43.8D
                            nudTradeMarkHeight.Value() = 35.4D
                    End Select
                Else
                    Select Case picTargetPicture.Name
                        Case "picLogo"
                            ' Each value here is the matching value from the bmm branch divided by
                            ' 25.4, e.g. 43.8 / 25.4 = 1.7244094488189 and 20.8 / 25.4 =
                            ' 0.818897637795276, so both branches give one size in two units.
                            nudLogoWidth.Value() = 1.7244094488189D
                            nudLogoHeight.Value() = 1.39370078740157D
                        Case "picArtisticName"
                            nudArtisticNameWidth.Value() = 3.52755905511811D
                            nudArtisticNameHeight.Value() = 0.409448818897638D
                        Case "picAccreditor"
                            nudAccreditorWidth.Value() = 0.818897637795276D
                            nudAccreditorHeight.Value() = 0.818897637795276D
                        Case "picCertificationBody"
                            nudCertificationBodyWidth.Value() = 0.818897637795276D
                            nudCertificationBodyHeight.Value() = 0.818897637795276D
                        Case "picTradeMark"
                            nudTradeMarkWidth.Value() = 1.7244094488189D
                            nudTradeMarkHeight.Value() = 1.39370078740157D
                    End Select
                End If

                ' Clearing is only on screen until Add or Correct writes it.
                bDataChanged = True


            End If
        End If
    End Sub
#End Region
#End Region

#Region "btnAdd, btnCorrect, btnImport, btnExit (tight coupling with upper form through class variable)"
    ''' <summary>
    ''' Creates an organization after a confirmation warning that it cannot be deleted later. Writes
    ''' the communication, company and organization in that order, and refreshes the lists and grid
    ''' only when the final write reports success.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("In order to maintain it’s consecutive, an Organization cannot be deleting after Add."), _
                              MsgBoxStyle.OkCancel, _
                              clsEagle.譯句子("Add Organization"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            ' batSupportAdd runs first, and bErrorCaught is tested afterwards, so an error flag it
            ' leaves set skips every database write below.
            batSupportAdd()

            If Not bErrorCaught Then
                ' The address text is built once here and handed to whichever communication call
                ' runs below.
                tMailAddress = clsNebula.組地址(Me.txtPlace.Text, Me.txtPostalCode.Text, _
                                               Me.fcbCityName.Text, Me.fcbStateName.Text, _
                                               Me.fcbCountryName.Text, Me.afbAddressFormat.SelectedIndex, _
                                               mdiBusinessSuite2.COMMA)


                ' A company ID of zero or less means no company exists yet, so one is created.
                ' Otherwise the existing company and its communication are updated.
                If iCompanyID <= 0 Then
                    Try
                        'Communication
                        sSupportName = "Communication"
                        ' The communication is created only when none exists, and updated
                        ' otherwise. Either way iCommunicationID is valid before the company call
                        ' that needs it.
                        If iCommunicationID <= 0 Then
                            clsEagle.增通訊(Me.txtPlace.Text, Me.txtPostalCode.Text, _
                                    Me.fcbCityName.SelectedValue, Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, _
                                    Me.txtWebSite.Text, Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)

                            ' The new ID is read back from clsEagle.piCommunicationID, so it must
                            ' be taken right after the create call.
                            iCommunicationID = clsEagle.piCommunicationID
                        Else
                            clsEagle.改通訊(iCommunicationID, Me.txtPlace.Text, Me.txtPostalCode.Text, _
                                    Me.fcbCityName.SelectedValue, Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, _
                                    Me.txtWebSite.Text, Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
                        End If

                        'Company
                        sSupportName = "Company"
                        clsEagle.增公司(iCommunicationID, Me.fcbFieldName.SelectedValue, Me.txtOrganizationCode.Text, _
                                Me.dcbOrganizationName.Text, Me.dcbOrganizationBranch.Text, _
                                Me.txtRegistrationNo.Text, Me.txtOrganizationNote.Text, _
                                Me.chkDisconOrganization.Checked, _
                                EagleClass.ePOP.SYSTEM)
                        ' Kept in iCompanyID; the organization write below takes it as its first
                        ' argument.
                        iCompanyID = clsEagle.piCompanyID

                    Catch ex As Exception
                        ' sSupportName was set before each step, so the message names whichever
                        ' step threw. Setting bErrorCaught skips the organization write.
                        MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                        bErrorCaught = True
                    End Try
                Else
                    ' Updates reuse the stored IDs, so nothing is read back here.
                    Try
                        'Communication
                        sSupportName = "Communication"
                        clsEagle.改通訊(iCommunicationID, Me.txtPlace.Text, Me.txtPostalCode.Text, _
                                Me.fcbCityName.SelectedValue, Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, _
                                Me.txtWebSite.Text, Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)

                        'Company
                        sSupportName = "Company"
                        clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, Me.fcbFieldName.SelectedValue, Me.txtOrganizationCode.Text, _
                                Me.dcbOrganizationName.Text, Me.dcbOrganizationBranch.Text, _
                                Me.txtRegistrationNo.Text, Me.txtOrganizationNote.Text, _
                                Me.chkDisconOrganization.Checked, _
                                EagleClass.ePOP.SYSTEM)
                    Catch ex As Exception
                        MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                        bErrorCaught = True
                    End Try
                End If
            End If


            ' Reached only if neither batSupportAdd nor the two steps above set the error flag.
            If Not bErrorCaught Then
                With clsNebula
                    ' Each picture box is read back to an image and each size box is converted
                    ' from sMeasurement units to points, in the same order as the ten import
                    ' assignments at the top.
                    clsEagle.增組織(iCompanyID, Me.fcbCurrencyName.SelectedValue, Me.txtOrganizationNote.Text, Me.txtLocationContact.Text, _
                                fxReadPictureBoxToImage(Me.picLogo), fxReadPictureBoxToImage(Me.picArtisticName), _
                                fxReadPictureBoxToImage(Me.picAccreditor), fxReadPictureBoxToImage(Me.picCertificationBody), fxReadPictureBoxToImage(Me.picTradeMark), _
                                .變長度為點(nudLogoWidth.Value, sMeasurement), .變長度為點(nudLogoHeight.Value, sMeasurement), _
                                .變長度為點(nudArtisticNameWidth.Value, sMeasurement), .變長度為點(nudArtisticNameHeight.Value, sMeasurement), _
                                .變長度為點(nudAccreditorWidth.Value, sMeasurement), .變長度為點(nudAccreditorHeight.Value, sMeasurement), _
                                .變長度為點(nudCertificationBodyWidth.Value, sMeasurement), .變長度為點(nudCertificationBodyHeight.Value, sMeasurement), _
                                .變長度為點(nudTradeMarkWidth.Value, sMeasurement), .變長度為點(nudTradeMarkHeight.Value, sMeasurement), _
                                EagleClass.ePOP.ALL)
                End With

                ' Follow-up work runs only when clsEagle reports that the organization write
                ' succeeded.
                If clsEagle.pbSuccess Then
                    ' The letterhead checkbox is stored under its own control name against the new
                    ' organization's ID, which is read from clsEagle.piOrganizationID.
                    clsEagle.維選擇(clsEagle.piOrganizationID, chkLetterHeadImage.Name, chkLetterHeadImage.Checked, EagleClass.ePOP.SYSTEM)

                    ' The distinct name and branch lists are reloaded only when the typed text is
                    ' not yet one of their items.
                    If Not dcbOrganizationName.Items.Contains(dcbOrganizationName.Text) Then
                        dcbOrganizationName.LoadDistinctData()
                    End If
                    If Not dcbOrganizationBranch.Items.Contains(dcbOrganizationBranch.Text) Then
                        dcbOrganizationBranch.LoadDistinctData()
                    End If

                    With grdOrganization
                        .LoadOrganization()
                        ' After reloading, the cursor goes to the last grid row, but only when the
                        ' grid shows any rows.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With

                    sbrToText_OrganizationGrid()

                    ' The saved state becomes the new baseline, and sbrDataGuard is then called
                    ' with bDataChanged False.
                    bDataChanged = False
                    sbrDataGuard()
                    dcbOrganizationName.Focus()

                End If
            Else
                ' This Else belongs to the bErrorCaught test, so it reports only failures from
                ' batSupportAdd or the communication and company steps, not a failed organization
                ' write.
                MsgBox(clsEagle.譯句子("Error during writing to database, new Organization adding aborted!"))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Updates the selected organization with no confirmation, following the same
    ''' support-then-organization chain as Add but always updating the existing communication and
    ''' company.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        ' The address is built even when batSupportAdd has already set the error flag; it is used
        ' only if the writes go ahead.
        tMailAddress = clsNebula.組地址(Me.txtPlace.Text, Me.txtPostalCode.Text, Me.fcbCityName.Text, Me.fcbStateName.Text, Me.fcbCountryName.Text, Me.afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)

        If Not bErrorCaught Then
            Try
                'Communication
                sSupportName = "Communication"
                clsEagle.改通訊(iCommunicationID, Me.txtPlace.Text, Me.txtPostalCode.Text, Me.fcbCityName.SelectedValue, Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, Me.txtWebSite.Text, Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)

                'Company
                sSupportName = "Company"
                clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, Me.fcbFieldName.SelectedValue, Me.txtOrganizationCode.Text, Me.dcbOrganizationName.Text, Me.dcbOrganizationBranch.Text, Me.txtRegistrationNo.Text, Me.txtOrganizationNote.Text, Me.chkDisconOrganization.Checked, EagleClass.ePOP.SYSTEM)
            Catch ex As Exception
                MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                bErrorCaught = True
            End Try
        End If

        If Not bErrorCaught Then
            With clsNebula
                ' Unlike the add call, this one also passes the discontinued checkbox and targets
                ' the existing iOrganizationID.
                clsEagle.改組織(iOrganizationID, iCompanyID, Me.fcbCurrencyName.SelectedValue, Me.txtOrganizationNote.Text, Me.txtLocationContact.Text, Me.chkDisconOrganization.Checked, _
                                fxReadPictureBoxToImage(Me.picLogo), fxReadPictureBoxToImage(Me.picArtisticName), _
                                fxReadPictureBoxToImage(Me.picAccreditor), fxReadPictureBoxToImage(Me.picCertificationBody), fxReadPictureBoxToImage(Me.picTradeMark), _
                                .變長度為點(nudLogoWidth.Value(), sMeasurement), .變長度為點(nudLogoHeight.Value, sMeasurement), _
                                .變長度為點(nudArtisticNameWidth.Value(), sMeasurement), .變長度為點(nudArtisticNameHeight.Value, sMeasurement), _
                                .變長度為點(nudAccreditorWidth.Value(), sMeasurement), .變長度為點(nudAccreditorHeight.Value, sMeasurement), _
                                .變長度為點(nudCertificationBodyWidth.Value(), sMeasurement), .變長度為點(nudCertificationBodyHeight.Value, sMeasurement), _
                                .變長度為點(nudTradeMarkWidth.Value(), sMeasurement), .變長度為點(nudTradeMarkHeight.Value, sMeasurement), _
                                EagleClass.ePOP.ALL)
            End With

            If clsEagle.pbSuccess Then
                ' The existing iOrganizationID is used here, not the ID read back after an add.
                clsEagle.維選擇(iOrganizationID, chkLetterHeadImage.Name, chkLetterHeadImage.Checked, EagleClass.ePOP.SYSTEM)

                If Not dcbOrganizationName.Items.Contains(dcbOrganizationName.Text) Then
                    dcbOrganizationName.LoadDistinctData()
                End If
                If Not dcbOrganizationBranch.Items.Contains(dcbOrganizationBranch.Text) Then
                    dcbOrganizationBranch.LoadDistinctData()
                End If

                With grdOrganization
                    .LoadOrganization()
                    ' After reloading, the grid's previous RowIndex and the last valid index
                    ' RowCount - 1 go through clsNebula.修超出為正整數, and its result becomes the
                    ' current row.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With

                sbrToText_OrganizationGrid()

                bDataChanged = False

                ' Focus goes back to the grid, so the user can keep choosing rows after a
                ' correction.
                grdOrganization.Focus()

            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Organization correction aborted!"))
        End If
    End Sub
    ''' <summary>
    ''' Removes iOrganizationID after a confirmation that shows the grid's current company name and
    ''' branch.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mbrOkCancel = MsgBox("'" & grdOrganization.psCompanyName & " - " & grdOrganization.psCompanyBranch & clsEagle.譯句子("' will be Deleted permanently!"), _
                              MsgBoxStyle.OkCancel, _
                              clsEagle.譯句子("Delete Organization"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            ' On success, the grid is reloaded and the text boxes are refilled from it. The form's
            ' guard and variables are then reset, because the deleted row no longer exists.
            clsEagle.刪組織(iOrganizationID, EagleClass.ePOP.ALL)

            If clsEagle.pbSuccess Then

                With grdOrganization
                    .LoadOrganization()
                End With

                sbrToText_OrganizationGrid()

                bDataChanged = False
                sbrDataGuard()
                sbrVariable()

                grdOrganization.Focus()

            End If
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Only closes the form; any unsaved edits are not written here.
        Me.Close()
    End Sub
#End Region

#Region "4 x GEO Editor (tight coupling with upper form through class variable)"
    ''' <summary>
    ''' The four editor handlers share one pattern: remember the combo's selected ID, open
    ''' frmCommonEditor as a modal dialog set up for one column, then reload the combo if the dialog
    ''' reports a change.
    ''' </summary>
    Private Sub btnEditCityName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnEditCityName.Click
        ' The ID is saved before the dialog opens, so the same city can be selected again after
        ' the list is reloaded.
        iLastCityID = Me.fcbCityName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon()
            .riIdentity = Me.fcbCityName.SelectedValue
            .rsFormText = clsEagle.譯句子("City Editor ")
            .rsColumnName = clsEagle.譯句子("City")
            .EditColumn = frmCommonEditor.eColumnName.CityName
            .ShowDialog()
            ' rbChanged is read after ShowDialog returns, so the reload happens only when the
            ' editor changed something.
            If .rbChanged Then
                Me.fcbCityName.LoadDataSet()
                Me.fcbCityName.SelectedValue = iLastCityID
            End If
        End With
    End Sub

    Private Sub btnEditStateName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnEditStateName.Click
        ' Same save, edit, reload and reselect sequence as the city editor, applied to states.
        iLastStateID = Me.fcbStateName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon()
            .riIdentity = Me.fcbStateName.SelectedValue
            .rsFormText = clsEagle.譯句子("State Editor ")
            .rsColumnName = clsEagle.譯句子("State")
            .EditColumn = frmCommonEditor.eColumnName.StateName
            .ShowDialog()
            If .rbChanged Then
                Me.fcbStateName.LoadDataSet()
                Me.fcbStateName.SelectedValue = iLastStateID
            End If
        End With
    End Sub

    Private Sub btnEditCountryName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnEditCountryName.Click
        ' Same sequence applied to countries.
        iLastCountryID = Me.fcbCountryName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon()
            .riIdentity = Me.fcbCountryName.SelectedValue
            .rsFormText = clsEagle.譯句子("Country Editor ")
            .rsColumnName = clsEagle.譯句子("Country")
            .EditColumn = frmCommonEditor.eColumnName.CountryName
            .ShowDialog()
            If .rbChanged Then
                Me.fcbCountryName.LoadDataSet()
                Me.fcbCountryName.SelectedValue = iLastCountryID
            End If
        End With
    End Sub

    Private Sub btnEditFieldName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnEditFieldName.Click
        ' Same sequence applied to the field list, which the company write reads through
        ' fcbFieldName.SelectedValue.
        iLastFieldID = Me.fcbFieldName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon()
            .riIdentity = Me.fcbFieldName.SelectedValue
            .rsFormText = clsEagle.譯句子("Field Editor ")
            .rsColumnName = clsEagle.譯句子("Field")
            .EditColumn = frmCommonEditor.eColumnName.FieldName
            .ShowDialog()
            If .rbChanged Then
                Me.fcbFieldName.LoadDataSet()
                Me.fcbFieldName.SelectedValue = iLastFieldID
            End If
        End With
    End Sub
#End Region

#Region "Importer"
    ''' <summary>
    ''' Fills the form from a record chosen in frmMasterImporter. bImport stays True for the whole
    ''' dialog and fill, and is cleared afterwards.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        bImport = True
        With New frmMasterImporter
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Import To Organization")
            .ShowDialog()
            ' riMasterID is -1 when nothing was chosen; any other value starts the fill.
            If .riMasterID <> -1 Then
                ' The Next button is clicked in code before the imported values are written, so
                ' the fill lands on the state that button leaves.
                Me.btnNext.PerformClick()
                sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
                sbrCreateLocationContact()
            End If
        End With
        ' Runs whether or not a record was imported, so the guard, the variables and focus on Add
        ' are reset either way.
        bImport = False

        Call sbrDataGuard()
        Call sbrVariable()
        Me.btnAdd.Focus()
    End Sub
#End Region
End Class
