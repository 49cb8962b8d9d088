' Keeps the organization edit form and the current row of grdOrganization in step, and checks the
' form's fields. sbrToText_OrganizationGrid copies the row into the controls with bToTextSub set,
' so sbrDataGuard does nothing while the controls are changing. sbrImportToText fills the same
' controls from a person or company record and its communication record instead.
' sbrCreateLocationContact builds the contact block from those fields. The image helpers move
' pictures between files, byte arrays and picture boxes, sized from the numeric width and height
' boxes. sbrDataGuard uses fxDataError and sTargetPicture to decide which buttons are enabled.
Imports NebulaClassLibrary
Imports RalleTro

Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form

#Region "Parameters"
    'Criteria
#End Region

    Public Sub sbrToText_OrganizationGrid()
        Dim R_Organization As OrganizationGrid
        ' bToTextSub stays True until the last line of this method; every control change in
        ' between is ignored by sbrDataGuard.
        bToTextSub = True
        R_Organization = grdOrganization
        With R_Organization
            ' This is called before any of the grid's p* properties are read below.
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Organization: ") & .psCompanyName & " (" & .psCompanyBranch & ")"
            iOrganizationID = .piOrganizationID
            iCompanyID = .piCompanyID
            iCommunicationID = .piCommunicationID
            fcbFieldName.SelectedValue = .piFieldID
            txtOrganizationCode.Text = .psCompanyCode
            ' A positive ID fills both name boxes; zero or a negative ID empties them with
            ' ResetBox instead.
            If iOrganizationID > 0 Then
                dcbOrganizationName.Text = .psCompanyName
                dcbOrganizationBranch.Text = .psCompanyBranch
            Else
                dcbOrganizationName.ResetBox()
                dcbOrganizationBranch.ResetBox()
            End If
            txtRegistrationNo.Text = .psRegistrationNo
            bDisconCompanyPerson = .pbDisconCompany
            bOrganizationActive = clsEagle.查仍活躍(EagleClass.eTable.ORGANIZATION, iOrganizationID)
            chkLetterHeadImage.Checked = clsEagle.取選擇值("chkLetterHeadImage", iOrganizationID)
            ' The order of these checks decides priority. A discontinued company or person forces
            ' the box checked and locks it, even when the organization is still active. An active
            ' organization forces it unchecked and locks it. Only in the remaining case does the
            ' stored grid value show and stay editable.
            With chkDisconOrganization
                If bDisconCompanyPerson Then
                    .Checked = True
                    .Enabled = False
                ElseIf bOrganizationActive Then
                    .Checked = False
                    .Enabled = False
                Else
                    .Checked = grdOrganization.pbDisconOrganization
                    .Enabled = True
                End If
            End With
            fcbCurrencyName.SelectedValue = .piCurrencyID
            txtPlace.Text = .ptPlace
            txtPostalCode.Text = .psPostalCode
            fcbCityName.SelectedValue = .piCityID
            fcbStateName.SelectedValue = .piStateID
            fcbCountryName.SelectedValue = .piCountryID
            tMailAddress = .ptMailAddress
            ' Zero counts as an existing row here, unlike the name check above, so it keeps the
            ' stored format. Only a negative ID falls back to mdiBusinessSuite2.FORMAT_ADDRESS.
            If iOrganizationID >= 0 Then
                afbAddressFormat.SelectedIndex = .piAddressFormat
            Else
                afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
            End If
            txtPhoneNo.Text = .psPhoneNo
            txtFaxNo.Text = .psFaxNo
            txtEmail.Text = .psEmail
            txtHandphone.Text = .psHandPhone
            txtWebSite.Text = .psWebSite
            txtOrganizationNote.Text = .ptOrganizationNote
            txtLocationContact.Text = .ptLocationContact
            ' With no visible rows, the pictures and size boxes keep whatever they held before.
            ' Stored sizes go through clsNebula.変点為長度 with sMeasurement before display, and
            ' sbrImageResize then applies them back to the picture boxes.
            If .VisibleRowCount > 0 Then
                sbrPutImageToPictureBox(picLogo, .pgLogo)
                sbrPutImageToPictureBox(picArtisticName, .pgArtisticName)
                sbrPutImageToPictureBox(picAccreditor, .pgAccreditor)
                sbrPutImageToPictureBox(picCertificationBody, .pgCertificationBody)
                sbrPutImageToPictureBox(picTradeMark, .pgTradeMark)
                nudLogoWidth.Value = clsNebula.變點為長度(.piLogoWidth, sMeasurement)
                nudLogoHeight.Value = clsNebula.變點為長度(.piLogoHeight, sMeasurement)
                nudArtisticNameWidth.Value = clsNebula.變點為長度(.piArtisticNameWidth, sMeasurement)
                nudArtisticNameHeight.Value = clsNebula.變點為長度(.piArtisticNameHeight, sMeasurement)
                nudAccreditorWidth.Value = clsNebula.變點為長度(.piAccreditorWidth, sMeasurement)
                nudAccreditorHeight.Value = clsNebula.變點為長度(.piAccreditorHeight, sMeasurement)
                nudCertificationBodyWidth.Value = clsNebula.變點為長度(.piCertificationBodyWidth, sMeasurement)
                nudCertificationBodyHeight.Value = clsNebula.變點為長度(.piCertificationBodyHeight, sMeasurement)
                nudTradeMarkWidth.Value = clsNebula.變點為長度(.piTradeMarkWidth, sMeasurement)
                nudTradeMarkHeight.Value = clsNebula.變點為長度(.piTradeMarkHeight, sMeasurement)
                sbrImageResize()
            End If
        End With
        ' An empty sTargetPicture makes sbrDataGuard disable the load and clear image buttons
        ' until a picture is chosen again.
        sTargetPicture = ""
        bDataChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrCreateLocationContact()
        Dim sCommunication As String
        Dim sTelHandPhone As String

        ' Runs only when bNotInitialize is True and bSupportAdd is False; otherwise
        ' txtLocationContact and tMailAddress stay unchanged.
        If bNotInitialize = True And bSupportAdd = False Then
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)
            ' Each group has four cases: both values, neither, or one of the two. For example, a
            ' web site with an empty email gives only the web site part, followed by a line break.
            If Trim(txtWebSite.Text) <> "" And Trim(txtEmail.Text) <> "" Then
                sCommunication = clsEagle.譯句子("Web Site: ") & Trim(txtWebSite.Text) & clsEagle.譯句子(" Email: ") & Trim(txtEmail.Text) & vbCrLf
            ElseIf Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "" Then
                sCommunication = ""
            ElseIf Trim(txtWebSite.Text) <> "" Then
                sCommunication = clsEagle.譯句子("Web Site: ") & Trim(txtWebSite.Text) & vbCrLf
            Else
                sCommunication = clsEagle.譯句子("Email: ") & Trim(txtEmail.Text) & vbCrLf
            End If
            If Trim(txtPhoneNo.Text) <> "" And Trim(txtHandphone.Text) <> "" Then
                sTelHandPhone = clsEagle.譯句子("Tel No.: ") & Trim(txtPhoneNo.Text) & ", " & Trim(txtHandphone.Text)
            ElseIf Trim(txtPhoneNo.Text) = "" And Trim(txtHandphone.Text) = "" Then
                sTelHandPhone = ""
            ElseIf Trim(txtPhoneNo.Text) <> "" Then
                sTelHandPhone = clsEagle.譯句子("Tel No.: ") & Trim(txtPhoneNo.Text)
            Else
                sTelHandPhone = clsEagle.譯句子("Handphone: ") & Trim(txtHandphone.Text)
            End If
            ' The fax text is added untrimmed and comes after any phone or handphone part. With no
            ' phone or handphone it becomes the whole line.
            If Trim(txtFaxNo.Text) <> "" Then
                sTelHandPhone = sTelHandPhone & clsEagle.譯句子(" Fax No.: ") & txtFaxNo.Text
            End If
            ' Trim applies only to the phone line, removing blanks at its ends. The address is
            ' always followed by a line break, even when both other parts are empty.
            txtLocationContact.Text = tMailAddress & vbCrLf & sCommunication & Trim(sTelHandPhone)
        End If
    End Sub

    ''' <summary>
    ''' The caption uses sTargetPicture and the two organization name boxes. If the dialog is
    ''' cancelled, the picture and bDataChanged stay as they were.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As PictureBox)
        With OpenFileDialog1
            .Reset()
            .Title = clsEagle.譯句子("Load ") & sTargetPicture & " for '" & dcbOrganizationName.Text & "(" & dcbOrganizationBranch.Text & ")'"
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Dim gOldImage As Image = _PictureBox.Image
            ' The file is read fully into memory, so the image is decoded from a MemoryStream and
            ' not from the file itself. The old image is disposed only after the box shows the new
            ' one.
            _PictureBox.Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)))
            If gOldImage IsNot Nothing Then gOldImage.Dispose()
            bDataChanged = True
        End If
    End Sub

    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()
        Dim MS As System.IO.MemoryStream

        ' An empty box yields gBlankImage. Otherwise the image is re-encoded in its own RawFormat,
        ' so a blank picture loaded earlier comes back as freshly encoded bytes and not as the
        ' gBlankImage array.
        If _PictureBox.Image Is Nothing Then
            Return gBlankImage
        Else
            MS = New System.IO.MemoryStream
            _PictureBox.Image.Save(MS, _PictureBox.Image.RawFormat)
            Return MS.ToArray
        End If
    End Function

    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, ByVal _Image() As Byte)
        Dim MS As System.IO.MemoryStream

        ' A null or zero-length array is replaced by gBlankImage, so FromStream never gets an
        ' empty stream.
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If
        MS = New System.IO.MemoryStream(_Image)
        Dim gOldImage As Image = _PictureBox.Image
        _PictureBox.Image = Image.FromStream(MS)
        If gOldImage IsNot Nothing Then gOldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Comparing with Nothing tests against the type's default value. For a numeric Value, a zero
    ''' leaves that picture dimension at its current pixel size.
    ''' </summary>
    Private Sub sbrImageResize()
        With clsNebula
            If nudLogoWidth.Value <> Nothing Then picLogo.Width = .變長度為像素(nudLogoWidth.Value, sMeasurement)
            If nudLogoHeight.Value <> Nothing Then picLogo.Height = .變長度為像素(nudLogoHeight.Value, sMeasurement)
            If nudArtisticNameWidth.Value <> Nothing Then picArtisticName.Width = .變長度為像素(nudArtisticNameWidth.Value, sMeasurement)
            If nudArtisticNameHeight.Value <> Nothing Then picArtisticName.Height = .變長度為像素(nudArtisticNameHeight.Value, sMeasurement)
            If nudAccreditorWidth.Value <> Nothing Then picAccreditor.Width = .變長度為像素(nudAccreditorWidth.Value, sMeasurement)
            If nudAccreditorHeight.Value <> Nothing Then picAccreditor.Height = .變長度為像素(nudAccreditorHeight.Value, sMeasurement)
            If nudCertificationBodyWidth.Value <> Nothing Then picCertificationBody.Width = .變長度為像素(nudCertificationBodyWidth.Value, sMeasurement)
            If nudCertificationBodyHeight.Value <> Nothing Then picCertificationBody.Height = .變長度為像素(nudCertificationBodyHeight.Value, sMeasurement)
            If nudTradeMarkWidth.Value <> Nothing Then picTradeMark.Width = .變長度為像素(nudTradeMarkWidth.Value, sMeasurement)
            If nudTradeMarkHeight.Value <> Nothing Then picTradeMark.Height = .變長度為像素(nudTradeMarkHeight.Value, sMeasurement)
        End With
    End Sub

    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)
        With clsEagle
            ' A person record leaves iCompanyID and the field at 0, uses the given name as the
            ' code, and clears the branch. A company record sets iCompanyID to _MasterID.
            If _IsIndividual = True Then
                .讀人物(_MasterID)
                iCompanyID = 0
                fcbFieldName.SelectedValue = 0
                txtOrganizationCode.Text = .psGivenName
                dcbOrganizationName.Text = .psFullName
                dcbOrganizationBranch.ResetText()
                txtRegistrationNo.Text = .psIdentityNo
                txtOrganizationNote.Text = .ptPersonNote
                bDisconCompanyPerson = .pbDisconPerson
            Else
                .讀公司(_MasterID)
                iCompanyID = _MasterID
                fcbFieldName.SelectedValue = .piFieldID
                txtOrganizationCode.Text = .psCompanyCode
                dcbOrganizationName.Text = .psCompanyName
                dcbOrganizationBranch.Text = .psCompanyBranch
                txtRegistrationNo.Text = .psRegistrationNo
                txtOrganizationNote.Text = .ptCompanyNote
                bDisconCompanyPerson = .pbDisconCompany
            End If
            ' piCommunicationID is taken from whichever record was just read, so this must run
            ' after that read and before 讀通訊 loads the address and contact values below.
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
            tMailAddress = .ptMailAddress
            afbAddressFormat.SelectedIndex = .piAddressFormat
        End With
    End Sub

    Private Function fxDataError() As Boolean
        With Me
            ' And binds tighter than Or here, so place, web site and email are an error only when
            ' all three are blank. For example, an empty place and web site with an email of "x"
            ' pass. Or does not short-circuit, so every IsError is evaluated.
            If .dcbOrganizationName.IsBlank = True Or _
               Trim(.txtPlace.Text) = "" And Trim(.txtWebSite.Text) = "" And Trim(.txtEmail.Text) = "" Or _
               .nudLogoWidth.IsError Or .nudLogoHeight.IsError Or _
               .nudArtisticNameWidth.IsError Or .nudArtisticNameHeight.IsError Or _
               .nudAccreditorWidth.IsError Or .nudAccreditorHeight.IsError Or _
               .nudCertificationBodyWidth.IsError Or .nudCertificationBodyHeight.IsError Or _
               .nudTradeMarkWidth.IsError Or .nudTradeMarkHeight.IsError Then
                Return True
            End If
            Return False
        End With
    End Function

    Private Sub sbrDataGuard()
        ' Skipped while the form is being filled, while bReset is set, or before bNotInitialize
        ' becomes True.
        If bToTextSub = False And bReset = False And bNotInitialize = True Then
            ' A new record, with ID zero or below, may only be added. Add also stays disabled when
            ' the linked company or person is discontinued. An existing record may only be
            ' corrected, and only when fxDataError finds nothing.
            If iOrganizationID <= 0 Then
                chkDisconOrganization.Enabled = True
                If fxDataError() Or bDisconCompanyPerson = True Then
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
            Else
                btnAdd.Enabled = False
                If fxDataError() = True Then
                    btnCorrect.Enabled = False
                Else
                    btnCorrect.Enabled = True
                End If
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

End Class
