' Edits employee records for the current organization. The employee grid feeds the editing fields,
' and the Add, Correct and Delete buttons write those fields back through clsEagle. Three routines
' fill fields by code: reading a grid row goes through sbrToText_EmployeeGrid, clearing goes
' through batReset, and an import goes through sbrImportToText. Each raises a flag (bToTextSub,
' bReset, bImport) that the change handlers test, so filling fields by code neither marks the
' record changed nor cascades the city, state and country boxes. Saving first runs batSupportAdd,
' which stores the title, place names and communication record, and then writes the person and the
' employee. sbrDataGuard recomputes the enabled buttons from the current employee ID, fxDataError
' and the chosen picture box, so it is called after each step that changes these.
Imports System.ComponentModel
Public Class frmEmployee

    '宣告Class
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    '宣告變數
    Private iLastSaluteID, iLastGenderID, iLastDepartmentID, iLastTitleID, iLastCountryID, iLastStateID, iLastCityID As Integer
    ''' <summary>
    ''' IDs of the employee, person, position and communication rows behind the fields; 0 means none
    ''' yet. sbrToText_EmployeeGrid copies them from the grid, batReset zeroes them, and btnAdd and
    ''' batSupportAdd fill them from what clsEagle returns after an insert.
    ''' </summary>
    Private iEmployeeID, iPersonID, iPositionID, iCommunicationID As Integer
    Private iCountAdd As Integer
    ''' <summary>
    ''' sTargetPicture holds the label of the last clicked picture box and picTargetPicture holds
    ''' the box itself; while sTargetPicture is empty the image buttons stay disabled. tMailAddress
    ''' is the composed address text saved with the communication record.
    ''' </summary>
    Private sRadioButton, sNextEmployeeNo, sTargetPicture, tMailAddress As String
    Private sSupportName, tPersonNote As String
    ''' <summary>
    ''' True when the person behind the current row or import is marked discontinued; it locks
    ''' chkDisconEmployee on and blocks unticking it.
    ''' </summary>
    Private bDisconPerson As Boolean
    ''' <summary>
    ''' Bytes of the photo box's design-time image, read once in Load; stored and shown in place of
    ''' any missing or empty image.
    ''' </summary>
    Private gBlankImage() As Byte
    ''' <summary>
    ''' Numbering settings read by sbrApplyInitialize and passed to 取下號碼 whenever btnAdd generates a
    ''' new employee number.
    ''' </summary>
    Private iPrefixLen, iDigitLen As Integer
    Private sFirstEmployeeNo, sGender As String

    '宣告開關
    Private bNotInitialize, bCellChange, bImport, bReset, bToTextSub As Boolean
    ''' <summary>
    ''' bDataChanged drives the close warning; bErrorCaught carries a failure from batSupportAdd or
    ''' a person write to the next stage; bNewClick makes a grid reload select the last row;
    ''' bSupportAdd silences the place-name cascade while batSupportAdd sets the combo boxes.
    ''' </summary>
    Private bDataChanged, bErrorCaught, bNewClick, bSupportAdd As Boolean

    '宣告按鈕
    Private mbrOkCancel, mbrYesNo As MsgBoxResult

    '宣告控制項
    Private ctlForm, ctlContainer As Control
    Private picTargetPicture As New PictureBox
    Private ctlRadioButton As RadioButton

    '宣告表格
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only in design mode: writes the current IDs into the title bar so a developer can follow
    ''' which rows the fields point at; otherwise the title is left alone.
    ''' </summary>
    Private Sub sbrVariable()

        If mdiBusinessSuite2.DESIGN = True Then

            Me.Text = "EmpID:" & iEmployeeID & _
         "   CtyID:" & Me.fcbCityName.SelectedValue & _
         "   StaID:" & Me.fcbStateName.SelectedValue & _
         "   CouID:" & Me.fcbCountryName.SelectedValue & _
         "  PosID:" & iPositionID & _
         "   CmmID:" & iCommunicationID & _
         "   PerID:" & iPersonID

        End If

    End Sub

    ''' <summary>
    ''' Copies the connection and translation settings from mdiBusinessSuite2 into clsEagle and
    ''' clsMDI, then loads the address formats and picks the configured default. Load runs it before
    ''' the steps that call clsEagle and clsMDI.
    ''' </summary>
    Private Sub sbrApplyOption()

        Dim clsTranslate As EagleClass

        With Me

            'Apply Option to Class
            clsTranslate = Me.clsEagle
            With clsTranslate
                .ServerName = mdiBusinessSuite2.SERVER_NAME
                .Database = mdiBusinessSuite2.DATABASE
                .UserID = mdiBusinessSuite2.USER_ID
                .Password = mdiBusinessSuite2.PASSWORD
                .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
                .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End With
            clsTranslate = Nothing

            With Me.clsMDI
                .ServerName = mdiBusinessSuite2.SERVER_NAME
                .Database = mdiBusinessSuite2.DATABASE
                .UserID = mdiBusinessSuite2.USER_ID
                .Password = mdiBusinessSuite2.PASSWORD
                .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
            End With

            'Format Address
            With Me.afbAddressFormat
                .LoadAddressFormat()
                .SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
            End With

        End With

    End Sub

    ''' <summary>
    ''' Applies the date format to the three date pickers, binds each combo box to its field and
    ''' loads its list, and sets the grid to show only non-discontinued employees of the current
    ''' organization in the Particular column layout.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With Me
            'Format Date
            .dteDateBirth.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
            .dteDateJoin.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
            .dteDateLeft.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

            'Apply value to Combo Box
            With .fcbSaluteName
                .DisplayField = FieldComboBox.eField.Salute
                .LoadDataSet()
            End With

            With .fcbGenderName
                .DisplayField = FieldComboBox.eField.Gender
                .LoadDataSet()
            End With

            With .fcbCityName
                .DisplayField = FieldComboBox.eField.CityName
                .LoadDataSet()
            End With

            With .fcbStateName
                .DisplayField = FieldComboBox.eField.StateName
                .LoadDataSet()
            End With

            With .fcbCountryName
                .DisplayField = FieldComboBox.eField.CountryName
                .LoadDataSet()
            End With

            ' The search country box uses the same country list but only filters the grid; its
            ' value is never saved.
            With .fcbSearchCountryName
                .DisplayField = FieldComboBox.eField.CountryName
                .LoadDataSet()
            End With

            With .grdEmployee
                .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                .FindByDisconEmployee = EmployeeGrid.eBoolean.No
                .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
            End With

        End With

    End Sub

    ''' <summary>
    ''' Reads the employee numbering rule for the organization through 讀自動號碼 and keeps the first
    ''' number, the prefix length and the digit length for btnAdd.
    ''' </summary>
    Private Sub sbrApplyInitialize()

        Dim clsTranslate As EagleClass

        'Apply Initialize value to Particular
        With Me
            clsTranslate = .clsEagle
            With clsTranslate
                .讀自動號碼("Employee No", mdiBusinessSuite2.ORGANIZATION_ID)
                sFirstEmployeeNo = .psFirstNo
                iPrefixLen = .piPrefixLength
                iDigitLen = .piDigitLength
            End With
            clsTranslate = Nothing
        End With

    End Sub

    Private Sub sbrApplyAccess()

        With Me

        End With

    End Sub


    ''' <summary>
    ''' Walks every control, nested containers included, and sets its tooltip; Load calls it only
    ''' when tooltips are turned on.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets the tooltip from the help text that clsMDI.載幫助 returns for this form and control name,
    ''' passed through 譯句子. It then recurses into the control's children when the control's exact
    ''' type is in clsMDI.ContainerType. Array.IndexOf compares Type objects by equality, so a class
    ''' derived from a listed container type is not entered.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, Me.clsEagle.譯句子(Me.clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(Me.clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub


    ''' <summary>
    ''' Order matters: settings and data sources come first, then translation, then the blank image,
    ''' then the grid. The first row is shown and the buttons are set only after bNotInitialize is
    ''' True, because sbrDataGuard does nothing while it is False.
    ''' </summary>
    Private Sub frmEmployee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.sbrApplyOption()
        Me.sbrApplyConfig()
        Me.sbrApplyInitialize()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            Me.sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Must run before any image is put into the picture boxes, since sbrPutImageToPictureBox
        ' falls back to gBlankImage.
        Me.gBlankImage = fxReadPictureBoxToImage(Me.picEmployeePhoto)

        Me.txtEmployeeNo.Enabled = False
        ' Placeholder leaving date 50 years ahead, locked until the employee is marked
        ' discontinued.
        Me.dteDateLeft.Value = DateAdd(DateInterval.Year, 50, Today)
        Me.dteDateLeft.Enabled = False

        Me.batReloadView_grdEmployeeByResigned_ViewCountryFullName() 'Reload grdEmployee Record

        Me.bNotInitialize = True 'Prevent the Sub for ComboBox event before Initialization

        Me.sbrToText_EmployeeGrid()
        Me.bDataChanged = False 'Prevent Sub Changed getting activated during loading
        Me.sbrDataGuard() 'reload Button enable and disable status
        sbrVariable()   '顯示編碼資料
        Me.txtIdentityNo.Focus()
    End Sub

    ''' <summary>
    ''' With unsaved changes the user may cancel the close. If the form does close, 除沒用通訊 is called
    ''' with ePOP.ALL and the form's name is removed from FORM_OPEN_ARRAYLIST; this happens both
    ''' after Yes and when nothing changed.
    ''' </summary>
    Private Sub frmEmployee_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Me.bDataChanged = True Then
            Me.mbrYesNo = MsgBox(Me.clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, Me.clsEagle.譯句子("Exit " & Me.Text))
            If Me.mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else

                Me.clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

            End If
        Else

            Me.clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

        End If

    End Sub

    ''' <summary>
    ''' Refreshes the fields when the grid moves to another cell, but only after Load and only when
    ''' the grid reports it is not loading its data set. bCellChange tells the MouseUp handler that
    ''' this click has already refreshed the fields.
    ''' </summary>
    Private Sub grdEmployee_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.CurrentCellChanged

        If Me.grdEmployee.NotLoadDataSet And bNotInitialize Then
            Me.bCellChange = True

            Me.sbrToText_EmployeeGrid()
            Me.sbrDataGuard()
            '顯示編碼資料
            Me.sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' A click on the row that is already current raises no CurrentCellChanged, so the refresh
    ''' happens here instead. When CurrentCellChanged already ran, bCellChange skips a second
    ''' refresh; the flag is cleared either way for the next click.
    ''' </summary>
    Private Sub grdEmployee_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEmployee.MouseUp

        If Me.bCellChange = False Then

            Me.sbrToText_EmployeeGrid()
            Me.sbrDataGuard()
            '顯示編碼資料
            Me.sbrVariable()

        End If

        Me.bCellChange = False

    End Sub

    ''' <summary>
    ''' A flag left True here would make the next MouseUp in the grid skip its refresh.
    ''' </summary>
    Private Sub grdEmployee_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.Leave

        Me.bCellChange = False

    End Sub


    ''' <summary>
    ''' Picking a city by hand sets the state to the value 取城市之州證 returns for it. The handler is
    ''' skipped while any fill-by-code flag or bSupportAdd is set, so loading a row never overrides
    ''' its saved state or country.
    ''' </summary>
    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged

        If Me.fcbCityName.NotSystemChange And bNotInitialize And Me.bImport = False And Me.bToTextSub = False And Me.bSupportAdd = False Then
            '町视为最小单位
            '取得町所唸之省、國之證
            Me.fcbStateName.SelectedValue = Me.clsEagle.取城市之州證(Me.fcbCityName.SelectedValue)
            ' Example: a city whose state lookup gives 0 leaves the state unset and takes the
            ' country from the city through 取城市之國家證.
            If Me.clsEagle.取城市之州證(Me.fcbCityName.SelectedValue) = 0 Then
                Me.fcbCountryName.SelectedValue = Me.clsEagle.取城市之國家證(Me.fcbCityName.SelectedValue)
            End If
            If Me.bReset = False And Me.bToTextSub = False Then
                Me.bDataChanged = True
            End If

            '顯示編碼資料
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Picking a state by hand sets the country to the value 取州之國家證 returns for that state.
    ''' </summary>
    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged

        If Me.fcbStateName.NotSystemChange And bNotInitialize And Me.bImport = False And Me.bToTextSub = False And Me.bSupportAdd = False Then

            '取得州所唸之國家證
            Me.fcbCountryName.SelectedValue = Me.clsEagle.取州之國家證(Me.fcbStateName.SelectedValue)
            If Me.bReset = False And Me.bToTextSub = False Then
                Me.bDataChanged = True

            End If

            '顯示編碼資料
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' A hand-picked country sets the address format to the ADDRESS_FORMAT value that 取證_依證 returns
    ''' for it; a negative result such as -1 keeps the current format. Unlike the city and state
    ''' handlers, this one also stays quiet during batReset.
    ''' </summary>
    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged

        If Me.fcbCountryName.NotSystemChange And bNotInitialize And Me.bImport = False And Me.bToTextSub = False And Me.bReset = False And Me.bSupportAdd = False Then

            '讀入國家地址格式
            Dim iAddressFormatID As Integer

            iAddressFormatID = Me.clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, _
                     Me.fcbCountryName.SelectedValue, 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If iAddressFormatID >= 0 Then
                Me.afbAddressFormat.SelectedIndex = iAddressFormatID
            End If

            Me.bDataChanged = True

            '顯示編碼資料
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Applies the search country together with the current name filter, so a change to either
    ''' search control keeps the other filter in force, then shows the row the grid now points at.
    ''' </summary>
    Private Sub fcbSearchCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSearchCountryName.SelectedIndexChanged

        If Me.fcbSearchCountryName.NotSystemChange And bNotInitialize Then

            With Me.grdEmployee
                .ViewByCountryID = Me.fcbSearchCountryName.SelectedValue
                .ViewByFullName = Trim(Me.txtSearchFullName.Text)
            End With

            Me.sbrToText_EmployeeGrid() 'refresh text fields
            '顯示編碼資料
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Switching tabs reapplies the column layout of the chosen view and retranslates the form.
    ''' </summary>
    Private Sub tbcEmployee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcEmployee.SelectedIndexChanged

        If bNotInitialize Then
            Me.batShowColumn_Translate()

        End If

    End Sub

    ''' <summary>
    ''' Not gated by bNotInitialize, so it filters even during loading. During batReset the filter
    ''' is cleared but the fields are not refreshed, because batReset fills them itself.
    ''' </summary>
    Private Sub txtSearchFullName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchFullName.TextChanged

        With Me.grdEmployee
            .ViewByCountryID = Me.fcbSearchCountryName.SelectedValue
            .ViewByFullName = Trim(Me.txtSearchFullName.Text)
        End With

        If Me.bReset = False Then Me.sbrToText_EmployeeGrid()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being unticked as well as the one being ticked. Only the
    ''' ticked one records its name in sRadioButton, which batShowColumn_Translate maps to a column
    ''' layout.
    ''' </summary>
    Private Sub radView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
          radParticular.CheckedChanged, radLocation.CheckedChanged, radContact.CheckedChanged

        If bNotInitialize Then
            If CType(sender, RadioButton).Checked = True Then
                sRadioButton = CType(sender, RadioButton).Name
                Me.batShowColumn_Translate()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Acts only on a saved employee (iEmployeeID &gt; 0). Ticking opens the leaving date for
    ''' entry. Unticking is refused when the person is discontinued; otherwise it locks the date
    ''' again at the fixed far-future placeholder.
    ''' </summary>
    Private Sub chkResigned_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconEmployee.CheckedChanged

        If Me.bNotInitialize And Me.bReset = False And Me.bImport = False And Me.bToTextSub = False Then
            With Me.clsEagle
                If Me.iEmployeeID > 0 Then
                    If Me.chkDisconEmployee.Checked = True Then
                        '如取消離職會警告的
                        Me.dteDateLeft.Enabled = True
                        Me.dteDateLeft.ResetText()  'remove any data in Date Left if phantom
                        Me.bDataChanged = True
                    Else
                        If Me.bDisconPerson = True Then
                            MsgBox(.譯句子("Person '") & Me.grdEmployee.psFullName & _
                                          .譯句子("' was left, Re-employment is not allow."), MsgBoxStyle.OkOnly, _
                                            .譯句子("Re-employment"))
                            ' bReset is raised around re-ticking the box so that the nested
                            ' CheckedChanged this assignment raises is ignored instead of running
                            ' this logic again.
                            Me.bReset = True 'set these variable to handle error when is office staff and been left before
                            Me.chkDisconEmployee.Checked = True
                            Me.bReset = False
                        Else
                            '如未到期前離職要把離職提前
                            Me.dteDateLeft.Enabled = False
                            Me.dteDateLeft.Value = #12/31/2078#
                            Me.bDataChanged = True
                        End If
                    End If

                End If
            End With
        End If

    End Sub

    Private Sub chkSearchResignedEmployee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconEmployee.CheckedChanged

        Me.batReloadView_grdEmployeeByResigned_ViewCountryFullName()
        If Me.bReset = False Then Me.sbrToText_EmployeeGrid()

    End Sub


    Private Sub dteDateBirth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateBirth.ValueChanged
        ' Runs even before loading ends and while sbrToText_EmployeeGrid, batReset or an import
        ' fill the fields. Every birth date change proposes a leaving date 55 years later on the
        ' same day and month, and 29 February becomes 28 February when the target year has no leap
        ' day. A date past the picker's MaxDate (a birth date after 2023) is held at MaxDate.
        Me.dteDateLeft.Value = If(DateAdd(DateInterval.Year, 55, Me.dteDateBirth.Value.Date) > Me.dteDateLeft.MaxDate, Me.dteDateLeft.MaxDate, DateAdd(DateInterval.Year, 55, Me.dteDateBirth.Value.Date))
        If Me.bNotInitialize And Me.bReset = False And Me.bToTextSub = False Then
            Me.bDataChanged = True
            Me.sbrDataGuard() 'reload Button enable and disable status
        End If

    End Sub

    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
          txtIdentityNo.TextChanged, txtEmployeeNo.TextChanged, txtFullName.TextChanged, _
          txtWebSite.TextChanged, dteDateLeft.ValueChanged, txtPlace.TextChanged, _
          dteDateJoin.ValueChanged, txtEmail.TextChanged
        'this event let the button UI change take place without mouse over the control
        If Me.bNotInitialize And Me.bReset = False And Me.bImport = False And Me.bToTextSub = False Then
            ' These fields take part in fxDataError, so the buttons are recomputed at once rather
            ' than waiting for the next grid move.
            Me.bDataChanged = True
            Me.sbrDataGuard() 'reload Button enable and disable status
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the full name from the trimmed parts joined by one space; for example, given name "
    ''' Ann " and surname "Lee" give "Ann Lee". The full name box is itself handled by
    ''' Mandate_TextChanged, which refreshes the buttons.
    ''' </summary>
    Private Sub Name_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGivenName.TextChanged, txtSurname.TextChanged

        If Me.bNotInitialize And Me.bReset = False And Me.bImport = False And Me.bToTextSub = False Then

            Me.txtFullName.Text = Me.txtGivenName.Text.Trim & " " & Me.txtSurname.Text.Trim
            Me.bDataChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Only marks the record changed. Unlike Mandate_TextChanged it leaves the buttons alone, since
    ''' none of these boxes take part in fxDataError.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.TextChanged, _
                 fcbStateName.TextChanged, fcbCountryName.TextChanged, fcbGenderName.SelectedIndexChanged, fcbSaluteName.TextChanged, _
                 fcbSaluteName.SelectedIndexChanged

        If Me.bNotInitialize And Me.bReset = False And Me.bImport = False And Me.bToTextSub = False Then
            Me.bDataChanged = True
        End If

    End Sub


    ''' <summary>
    ''' These fields are outside fxDataError, so a change only marks the record changed.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmployeeNote.TextChanged, _
          txtFaxNo.TextChanged, txtHandphone.TextChanged, txtContactPerson.TextChanged, txtEmergencyContact.TextChanged, _
          txtPostalCode.TextChanged, txtPhoneNo.TextChanged

        If Me.bNotInitialize And Me.bReset = False And Me.bImport = False And Me.bToTextSub = False Then
            Me.bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Remembers which picture box the image buttons act on; the label goes into the open dialog
    ''' title and the clear prompt. A box with any other name leaves the previous label in place.
    ''' </summary>
    Private Sub picEmployeePhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles picEmployeePhoto.Click, picSignature.Click
        '
        'load image for employeePhoto or signature

        Me.picTargetPicture = CType(sender, PictureBox) 'feed the picture value
        Select Case Me.picTargetPicture.Name 'Feed the string
            Case "picEmployeePhoto"
                Me.sTargetPicture = "Employee Photo"
            Case "picSignature"
                Me.sTargetPicture = "Signature"
        End Select
        Me.sbrDataGuard()   'reload Button enable and disable status

    End Sub

    ''' <summary>
    ''' Opens the tutorial page, built from the domain, product and version settings, in the default
    ''' browser. If Process.Start throws, the same address is shown so the user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                          "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=157#Employee_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                   "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=157#Employee_Editor' with other browser")
        End Try

    End Sub

#Region "  Button and Menu  "
    ''' <summary>
    ''' Lets the user relabel a control through frmChangeLabel; an empty rsNewText means nothing was
    ''' changed. After the labels are updated, Translate is assigned again from TRANSLATE_DATASET,
    ''' and with rbReverse the grid columns are rebuilt so their headers follow.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmNew As New frmChangeLabel

        With frmNew
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                Me.clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                Me.clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    Me.batShowColumn_Translate()
                End If
            End If
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Shows this form's help title and note. With an employee selected it also reports, through
    ''' 查已使用 and 查仍活躍, whether the employee is referenced elsewhere and whether it is active.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        'Provide Help Title and Help Note 
        Dim frmNew As New frmHelp

        With frmNew
            Me.clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = Me.clsEagle.psHelpTipTitle
            .txtHelpNote.Text = Me.clsEagle.psHelpTipNote

            If Me.iEmployeeID > 0 Then

                .pnlName.Text = Me.grdEmployee.psFullName & " (" & Me.grdEmployee.psEmployeeNo & ")"

                With .pnlStatus1 '在帳用
                    If Me.clsEagle.查已使用(EagleClass.eTable.EMPLOYEE, Me.iEmployeeID) Then
                        .Text = Me.clsEagle.譯句子("Employee in record")
                    Else
                        .Text = Me.clsEagle.譯句子("Employee not in record")
                    End If
                    .ToolTipText = Me.clsEagle.譯句子("Can't Delete if Employee in record.")
                End With

                With .pnlStatus2 '活躍中
                    If Me.clsEagle.查仍活躍(EagleClass.eTable.EMPLOYEE, Me.iEmployeeID) Then
                        .Text = Me.clsEagle.譯句子("Employee active")
                    Else
                        .Text = Me.clsEagle.譯句子("Employee inactive")
                    End If
                    .ToolTipText = Me.clsEagle.譯句子("Mark active Employee Left will cause some data may not display properly.")
                End With

            End If

            .ShowDialog()
            .Dispose()

        End With

    End Sub


    ''' <summary>
    ''' Clears the form for a new entry. batReset leaves iEmployeeID at 0, so sbrDataGuard enables
    ''' Add rather than Correct. btnImport_Click also reaches this through PerformClick.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        '
        Me.batReset() 'Set all to empty
        Me.sbrDataGuard() 'reload Button enable and disable status
        '顯示編碼資料
        Me.sbrVariable()
        Me.txtIdentityNo.Focus()

    End Sub

#Region "  Picture  "

    ''' <summary>
    ''' Does nothing until a picture box has been clicked, because sTargetPicture is empty until
    ''' then.
    ''' </summary>
    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click

        If Me.sTargetPicture <> "" Then
            Me.sbrOpenImageToPictureBox(Me.picTargetPicture)
            Me.sbrDataGuard()   'reload Button enable and disable status
        End If

    End Sub

    ''' <summary>
    ''' After confirmation the chosen box shows gBlankImage, which is what gets saved for it.
    ''' </summary>
    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearImage.Click

        If Me.sTargetPicture <> "" Then

            Me.mbrOkCancel = MsgBox(Me.sTargetPicture & " for '" & Me.txtFullName.Text & Me.clsEagle.譯句子("' will be Cleared!"), MsgBoxStyle.OkCancel, _
                    Me.clsEagle.譯句子("Clear Image"))
            If Me.mbrOkCancel = MsgBoxResult.Ok Then
                Me.sbrPutImageToPictureBox(Me.picTargetPicture, Me.gBlankImage)
                Me.bDataChanged = True
            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Adds a new employee in three stages. First, batSupportAdd stores the title, places and
    ''' communication. Second, the person is created (iPersonID &lt;= 0), or an imported person's
    ''' communication and person are updated. Last, an employee row is inserted under a generated
    ''' number. bErrorCaught stops the later stages after any failure.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Me.bNewClick = True 'For datagrid reload
        '
        Me.batSupportAdd()
        If Me.bErrorCaught = False Then

            ' iPersonID is 0 after batReset and for an imported company, so a new person is
            ' created; an imported individual keeps its person ID and is updated instead.
            If Me.iPersonID <= 0 Then

                Try
                    ' sSupportName names the step being attempted, so the catch block can tell the
                    ' user which write failed.
                    Me.sSupportName = "Person"
                    Me.clsEagle.增人物(Me.iCommunicationID, Me.fcbSaluteName.SelectedValue, Me.fcbGenderName.SelectedValue, _
                                       Me.txtFullName.Text, Me.txtGivenName.Text, _
                                     Me.txtSurname.Text, Me.txtIdentityNo.Text, Me.txtEmployeeNote.Text, _
                                     Me.chkDisconEmployee.Checked, EagleClass.ePOP.SYSTEM)
                    Me.iPersonID = Me.clsEagle.piPersonID
                Catch ex As Exception
                    MsgBox(Me.clsEagle.譯句子(Me.sSupportName) & vbCrLf & ex.Message)
                    '
                    Me.bErrorCaught = True

                End Try

            Else

                Try
                    Me.sSupportName = "Communication"

                    Me.clsEagle.改通訊(Me.iCommunicationID, Me.txtPlace.Text, Me.txtPostalCode.Text, Me.fcbCityName.SelectedValue, _
                                       Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, Me.txtWebSite.Text, _
                                      Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, _
                                       Me.tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)

                    Me.sSupportName = "Person"

                    Me.clsEagle.改人物(EagleClass.eUpdate.Main, Me.iPersonID, Me.iCommunicationID, Me.fcbSaluteName.SelectedValue, _
                                       Me.fcbGenderName.SelectedValue, Me.txtFullName.Text, Me.txtGivenName.Text, _
                                     Me.txtSurname.Text, Me.txtIdentityNo.Text, Me.tPersonNote, _
                                     Me.chkDisconEmployee.Checked, EagleClass.ePOP.SYSTEM)

                Catch ex As Exception
                    MsgBox(Me.clsEagle.譯句子(Me.sSupportName) & vbCrLf & ex.Message)
                    '
                    Me.bErrorCaught = True

                End Try

            End If

        End If

        If Me.bErrorCaught = False Then

            ' Starts from zero on every Add, so each click gets its own full run of attempts.
            Me.iCountAdd = 0

            With Me.clsEagle
                ' Each pass fetches the next number and tries the insert, and a number that
                ' already exists (pbExist) makes it try again. Example: if three generated numbers
                ' are already taken, the fourth pass succeeds with iCountAdd = 4. After 300
                ' attempts the loop stops; if the last number is taken the message below is shown.
                Do
                    Me.iCountAdd += 1
                    Me.txtEmployeeNo.Text = _
                        .取下號碼(EagleClass.eTable.EMPLOYEE, mdiBusinessSuite2.ORGANIZATION_ID, Me.iPrefixLen, Me.iDigitLen, Me.sFirstEmployeeNo)

                    .增員工(Me.iPersonID, mdiBusinessSuite2.ORGANIZATION_ID, Me.txtEmployeeNo.Text, Me.dteDateBirth.Value.Date, _
                            Me.dteDateJoin.Value.Date, Me.dteDateLeft.Value.Date, Me.txtEmergencyContact.Text, Me.txtContactPerson.Text, Me.txtEmployeeNote.Text, _
                            Me.chkDisconEmployee.Checked, Me.fxReadPictureBoxToImage(Me.picEmployeePhoto), _
                            Me.fxReadPictureBoxToImage(Me.picSignature), EagleClass.ePOP.NONE)
                Loop Until .pbExist = False Or Me.iCountAdd = 300

                If .pbExist = True Then MsgBox(.譯句子("Error when attempt to create Employee No"))

                ' On success the new ID is kept and the grid reloads with bNewClick set, so it
                ' selects its last row; the form is then cleared for the next entry.
                If .pbSuccess Then

                    '============
                    'Update Form
                    '============

                    Me.iEmployeeID = Me.clsEagle.piEmployeeID

                    Me.batReloadView_grdEmployeeByResigned_ViewCountryFullName() 'Reload grdEmployee Record

                    ' batReset reloads the grid again while bNewClick is still True, so the last
                    ' row stays selected; bNewClick is cleared only at the end.
                    Me.batReset() 'clear address
                    Me.sbrDataGuard() 'reload Button enable and disable status
                    '顯示編碼資料
                    Me.sbrVariable()
                    Me.txtIdentityNo.Focus()

                End If

            End With

        Else
            MsgBox(Me.clsEagle.譯句子("Error during writing to database, new Employee adding aborted!"))
            '
        End If

        Me.bNewClick = False

    End Sub

    ''' <summary>
    ''' Saves edits to the selected employee in order: batSupportAdd, then the person, then the
    ''' employee row. For a discontinued employee, 改變員工職位_失效日 is also called with the leaving date.
    ''' Afterwards the grid reloads and the previous row is selected again.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        '
        With Me.clsEagle
            Me.batSupportAdd()
            If Me.bErrorCaught = False Then

                Try
                    Me.sSupportName = "Person"
                    .改人物(EagleClass.eUpdate.Main, Me.iPersonID, Me.iCommunicationID, Me.fcbSaluteName.SelectedValue, _
                            Me.fcbGenderName.SelectedValue, Me.txtFullName.Text, Me.txtGivenName.Text, _
                          Me.txtSurname.Text, Me.txtIdentityNo.Text, Me.tPersonNote, _
                          Me.chkDisconEmployee.Checked, EagleClass.ePOP.SYSTEM)
                Catch ex As Exception
                    MsgBox(.譯句子(Me.sSupportName) & vbCrLf & ex.Message)
                    '
                    Me.bErrorCaught = True
                End Try

            End If

            If Me.bErrorCaught = False Then

                .改員工(Me.iEmployeeID, Me.iPersonID, mdiBusinessSuite2.ORGANIZATION_ID, Me.dteDateBirth.Value.Date, Me.dteDateJoin.Value.Date, Me.dteDateLeft.Value.Date, Me.txtEmergencyContact.Text, Me.txtContactPerson.Text, _
                        Me.txtEmployeeNote.Text, Me.chkDisconEmployee.Checked, _
                            Me.fxReadPictureBoxToImage(Me.picEmployeePhoto), _
                            Me.fxReadPictureBoxToImage(Me.picSignature), EagleClass.ePOP.ALL)

                If .pbSuccess Then

                    '============
                    'Update Form
                    '============

                    If Me.chkDisconEmployee.Checked = True Then
                        .改變員工職位_失效日(Me.iEmployeeID, Me.dteDateLeft.Value.Date, EagleClass.ePOP.ALL)
                    End If


                    Me.batReloadView_grdEmployeeByResigned_ViewCountryFullName() 'Reload grdEmployee Record

                    With Me.grdEmployee
                        If .VisibleRowCount > 0 Then
                            ' The old row index and the last valid index (RowCount - 1) go to
                            ' 修超出為正整數, and its result becomes the current row; this is skipped
                            ' when no row is visible.
                            .CurrentRowIndex = Me.clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End If
                    End With
                    Me.sbrToText_EmployeeGrid()

                    Me.bDataChanged = False 'State correction render the data no longer has other unsaved change
                    Me.sbrDataGuard()
                    '顯示編碼資料
                    Me.sbrVariable()

                    Me.grdEmployee.Focus()

                End If

            Else

                MsgBox(.譯句子("Error during writing to database, Employee correction aborted!"))
                '
            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes only an employee that 查已使用 reports as unused. In the messages the number suffix
    ''' drops out when it is empty: an empty number gives " ()", which Replace removes, while number
    ''' E7 gives " (E7)".
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '
        With Me.clsEagle

            If Me.clsEagle.查已使用(EagleClass.eTable.EMPLOYEE, Me.iEmployeeID) = False Then

                mbrOkCancel = MsgBox(.譯句子("Employee '") & Me.grdEmployee.psFullName & _
                            (" (" & Me.grdEmployee.psEmployeeNo & ")").Replace(" ()", "") & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, _
                                                .譯句子("Delete Employee"))

                If Me.mbrOkCancel = MsgBoxResult.Ok Then

                    ' When iEmployeeID is below the value 取最後證 returns for the organization (e.g.
                    ' 7 against 10), a second question is asked; otherwise (10 against 10) the
                    ' answer counts as Yes.
                    If Me.iEmployeeID < .取最後證(EagleClass.eTable.EMPLOYEE, mdiBusinessSuite2.ORGANIZATION_ID) Then
                        Me.mbrYesNo = MsgBox(Me.clsEagle.譯句子("Delete Employee '") & Me.grdEmployee.psFullName & _
                            (" (" & Me.grdEmployee.psEmployeeNo & ")").Replace(" ()", "") & _
                            .譯句子("' will cause inconsecutive. It is recommended to reserve this number for future use.") & vbCrLf & _
                            .譯句子("Delete anyway?"), MsgBoxStyle.YesNo, .譯句子("Delete Employee"))
                    Else
                        Me.mbrYesNo = MsgBoxResult.Yes
                    End If

                    If Me.mbrYesNo = MsgBoxResult.Yes Then
                        .刪員工(Me.iEmployeeID, EagleClass.ePOP.ALL)

                        If .pbSuccess Then

                            '============
                            'Update Form
                            '============
                            Me.batReloadView_grdEmployeeByResigned_ViewCountryFullName()
                            Me.sbrToText_EmployeeGrid()
                            Me.bDataChanged = False
                            Me.sbrDataGuard()
                            '顯示編碼資料
                            Me.sbrVariable()

                            Me.grdEmployee.Focus()
                        End If
                    End If
                End If
            Else
                MsgBox(.譯句子("Employee '") & Me.grdEmployee.psFullName & _
                            (" (" & Me.grdEmployee.psEmployeeNo & ")").Replace(" ()", "") & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Employee"))

            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub


#Region "  Edit  "

    ''' <summary>
    ''' Opens the shared editor on the city list. The selection is remembered first and set again
    ''' after the list is reloaded, so editing keeps the user's choice. The four editors below
    ''' follow the same steps for their own box.
    ''' </summary>
    Private Sub btnEditCityName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCityName.Click

        'remember user choice
        Me.iLastCityID = Me.fcbCityName.SelectedValue

        Dim frmNew As New frmCommonEditor

        With frmNew
            .Icon = Me.Icon

            .riIdentity = Me.fcbCityName.SelectedValue
            .rsFormText = Me.clsEagle.譯句子("City Editor ")
            .rsColumnName = Me.clsEagle.譯句子("City")
            .EditColumn = frmCommonEditor.eColumnName.CityName
            .ShowDialog()

            ' The list is reloaded only when the editor reports a change through rbChanged.
            If .rbChanged Then
                Me.fcbCityName.LoadDataSet()
                Me.fcbCityName.SelectedValue = Me.iLastCityID
            End If
            .Dispose()
        End With

    End Sub

    Private Sub btnEditStateName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditStateName.Click

        'remember user choice
        Me.iLastStateID = Me.fcbStateName.SelectedValue

        Dim frmNew As New frmCommonEditor

        With frmNew
            .Icon = Me.Icon

            .riIdentity = Me.fcbStateName.SelectedValue
            .rsFormText = Me.clsEagle.譯句子("State Editor ")
            .rsColumnName = Me.clsEagle.譯句子("State")
            .EditColumn = frmCommonEditor.eColumnName.StateName
            .ShowDialog()

            If .rbChanged Then
                Me.fcbStateName.LoadDataSet()
                Me.fcbStateName.SelectedValue = Me.iLastStateID
            End If
            .Dispose()
        End With

    End Sub

    Private Sub btnEditCountryName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click

        'remember user choice
        Me.iLastCountryID = Me.fcbCountryName.SelectedValue

        Dim frmNew As New frmCommonEditor

        With frmNew
            .Icon = Me.Icon

            .riIdentity = Me.fcbCountryName.SelectedValue
            .rsFormText = Me.clsEagle.譯句子("Country Editor ")
            .rsColumnName = Me.clsEagle.譯句子("Country")
            .EditColumn = frmCommonEditor.eColumnName.CountryName
            .ShowDialog()

            If .rbChanged Then
                Me.fcbCountryName.LoadDataSet()
                Me.fcbCountryName.SelectedValue = Me.iLastCountryID
            End If
            .Dispose()
        End With

    End Sub

    Private Sub btnEditSaluteName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditSaluteName.Click

        'remember user choice
        Me.iLastSaluteID = Me.fcbSaluteName.SelectedValue

        Dim frmNew As New frmCommonEditor

        With frmNew
            .Icon = Me.Icon

            .riIdentity = Me.fcbSaluteName.SelectedValue
            .rsFormText = Me.clsEagle.譯句子("Title Editor ") 'selection for Language Culture currently use
            .rsColumnName = Me.clsEagle.譯句子("Title")
            .EditColumn = frmCommonEditor.eColumnName.SaluteName
            .ShowDialog()

            If .rbChanged Then
                Me.fcbSaluteName.LoadDataSet()
                Me.fcbSaluteName.SelectedValue = Me.iLastSaluteID
            End If
            .Dispose()
        End With

    End Sub

    Private Sub btnEditGenderName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditGenderName.Click

        'remember user choice
        Me.iLastGenderID = Me.fcbGenderName.SelectedValue

        Dim frmNew As New frmCommonEditor

        With frmNew
            .Icon = Me.Icon

            .riIdentity = Me.fcbGenderName.SelectedValue
            .rsFormText = Me.clsEagle.譯句子("Gender Editor ")
            .rsColumnName = Me.clsEagle.譯句子("Gender")
            .EditColumn = frmCommonEditor.eColumnName.GenderName
            .ShowDialog()

            If .rbChanged Then
                Me.fcbGenderName.LoadDataSet()
                Me.fcbGenderName.SelectedValue = Me.iLastGenderID
            End If
            .Dispose()
        End With

    End Sub

#End Region

#Region "   Import   "

    ''' <summary>
    ''' bImport stays True for the whole import, so the handlers ignore the fields that
    ''' sbrImportToText fills. A riMasterID of -1 means nothing was chosen; otherwise the form is
    ''' cleared through btnNext and filled from the chosen record, ready for Add.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click

        Me.bImport = True

        Dim frmNew As New frmMasterImporter

        With frmNew
            .Icon = Me.Icon
            .Text = Me.clsEagle.譯句子("Import To Employee")
            .ShowDialog()
            If Not .riMasterID = -1 Then
                Me.btnNext.PerformClick()
                Me.sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
            End If
            .Dispose()
        End With
        Me.bImport = False

        Me.sbrDataGuard() 'reload Button enable and disable status
        '顯示編碼資料
        sbrVariable()
        Me.btnAdd.Focus()

    End Sub

#End Region


    ''' <summary>
    ''' Opens the position editor for the current employee and its join date, then refreshes the
    ''' fields and buttons from the grid row.
    ''' </summary>
    Private Sub btnPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPosition.Click

        Dim frmNew As New frmPosition

        With frmNew

            .Icon = Me.Icon
            .Text = Me.clsEagle.譯句子("Position")
            .riEmployeeID = Me.iEmployeeID
            .ryDateJoin = Me.dteDateJoin.Value.Date

            .grdPosition.CaptionText = Me.clsEagle.譯句子("Position") & " for " & Me.grdEmployee.psFullName


            .pnlFullName.Text = Me.clsEagle.譯句子("Full Name : ") & Me.grdEmployee.psFullName
            .pnlEmployeeNo.Text = Me.clsEagle.譯句子("Employee No : ") & Me.grdEmployee.psEmployeeNo
            .pnlIdentityNo.Text = Me.clsEagle.譯句子("Identity No : ") & Me.grdEmployee.psIdentityNo

        End With

        frmNew.ShowDialog()
        frmNew.Dispose()

        '將帳戶資料顯示在本單內
        Me.sbrToText_EmployeeGrid()
        Me.sbrDataGuard()
        '顯示編碼資料
        Me.sbrVariable()

    End Sub


#End Region

#Region "  Text, Variable, Data and Display Handing  "

    ''' <summary>
    ''' Copies the grid's current row into the fields and the ID variables. bToTextSub is True
    ''' throughout, so no handler marks a change or cascades the place boxes. bDataChanged is
    ''' cleared at the end because the fields now match the stored row.
    ''' </summary>
    Private Sub sbrToText_EmployeeGrid()

        Me.bToTextSub = True 'Disable some Sub as Display not yet ready

        With Me.grdEmployee

            .TransferToVariable()
            Me.grdEmployee.CaptionText = Me.clsEagle.譯句子("Employee: ") & .psFullName & " (" & .psEmployeeNo & ")"
            Me.iEmployeeID = .piEmployeeID
            Me.iCommunicationID = .piCommunicationID
            Me.iPersonID = .piPersonID
            Me.txtEmployeeNo.Text = .psEmployeeNo
            Me.txtFullName.Text = .psFullName
            Me.txtGivenName.Text = .psGivenName
            Me.txtSurname.Text = .psSurname
            Me.txtIdentityNo.Text = .psIdentityNo
            Me.dteDateBirth.Value = .pyDateBirth
            Me.dteDateJoin.Value = .pyDateJoin
            ' With no employee selected (ID 0), the title and gender boxes are cleared and the
            ' leaving date is set to the placeholder instead of taking the grid's values.
            If Me.iEmployeeID > 0 Then
                Me.fcbSaluteName.SelectedValue = .piSaluteID
                Me.fcbGenderName.SelectedValue = .piGenderID
                Me.dteDateLeft.Value = .pyDateLeft
            Else
                Me.fcbSaluteName.ResetBox()
                Me.fcbGenderName.ResetBox()
                Me.dteDateLeft.Value = #12/31/2078#
            End If
            Me.tPersonNote = .ptPersonNote
            Me.bDisconPerson = .pbDisconPerson

            ' A discontinued person forces the box ticked and locked; otherwise the box follows
            ' the employee's own flag.
            With Me.chkDisconEmployee
                If Me.bDisconPerson = True Then
                    .Checked = True
                    .Enabled = False
                Else
                    .Checked = Me.grdEmployee.pbDisconEmployee
                    .Enabled = True
                End If
            End With

            Me.txtPlace.Text = .ptPlace
            Me.txtPostalCode.Text = .psPostalCode
            Me.tMailAddress = .ptMailAddress
            ' A saved employee keeps its stored address format; an empty row gets the configured
            ' default.
            If Me.iEmployeeID > 0 Then
                Me.afbAddressFormat.SelectedIndex = .piAddressFormat
            Else
                Me.afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
            End If
            Me.fcbCityName.SelectedValue = .piCityID
            Me.fcbStateName.SelectedValue = .piStateID
            Me.fcbCountryName.SelectedValue = .piCountryID
            Me.txtPhoneNo.Text = .psPhoneNo
            Me.txtHandphone.Text = .psHandPhone
            Me.txtFaxNo.Text = .psFaxNo
            Me.txtEmail.Text = .psEmail
            Me.txtWebSite.Text = .psWebSite
            Me.txtEmergencyContact.Text = .psEmergencyContact
            Me.txtContactPerson.Text = .psContactPerson
            Me.txtEmployeeNote.Text = .ptEmployeeNote
            Me.sbrPutImageToPictureBox(Me.picEmployeePhoto, .pgEmployeePhoto)
            Me.sbrPutImageToPictureBox(Me.picSignature, .pgSignature)

        End With

        ' Cleared so that the image buttons stay off until a picture box is clicked on the new
        ' row.
        Me.sTargetPicture = ""

        Me.bDataChanged = False
        Me.bToTextSub = False

    End Sub

    ''' <summary>
    ''' Asks for an image file, shows it in the given box and marks the record changed. The file is
    ''' read into memory first so the image does not hold the file open. The old image is disposed
    ''' only after the box already shows the new one.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As PictureBox)

        With Me.OpenFileDialog1
            .Reset()
            .Title = Me.clsEagle.譯句子("Load ") & Me.sTargetPicture & " for " & Me.txtFullName.Text
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With

        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim imgOld As Image = _PictureBox.Image
            ' The memory stream is left open, as Image.FromStream needs its stream for as long as
            ' the image is used.
            _PictureBox.Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(Me.OpenFileDialog1.FileName)))
            If Not imgOld Is Nothing Then imgOld.Dispose()
            Me.bDataChanged = True

        End If

    End Sub

    ''' <summary>
    ''' Returns the image bytes to store. An empty box gives gBlankImage; otherwise the image is
    ''' saved in its RawFormat, so a loaded JPEG is stored as JPEG bytes.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()

        Dim MS As System.IO.MemoryStream

        If _PictureBox.Image Is Nothing Then
            Return Me.gBlankImage

        Else
            MS = New System.IO.MemoryStream
            _PictureBox.Image.Save(MS, _PictureBox.Image.RawFormat)
            Return MS.ToArray()
        End If

    End Function

    ''' <summary>
    ''' Shows stored bytes in a box; Nothing or a zero-length array shows gBlankImage instead. The
    ''' stream is not closed, for the same Image.FromStream reason as in sbrOpenImageToPictureBox.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, ByVal _Image() As Byte)

        Dim MS As System.IO.MemoryStream

        If _Image Is Nothing Then
            _Image = Me.gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = Me.gBlankImage
        End If

        MS = New System.IO.MemoryStream(_Image)
        _PictureBox.Image = Image.FromStream(MS)

    End Sub

#Region "    Population    "

    ''' <summary>
    ''' Fills the fields from an imported individual or company and its communication record. An
    ''' individual keeps its person ID. When the group is radAll or radOrganizationNameBranch and
    ''' 取證_依證 gives an organization ID of 0 or more, the dates, contacts and images of that person's
    ''' employee record there are read too. A company gets iPersonID 0, so btnAdd creates a new
    ''' person from its name, code and registration number.
    ''' </summary>
    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)

        With Me.clsEagle

            If _IsIndividual Then

                .讀人物(_MasterID)
                Me.iPersonID = _MasterID
                Me.txtIdentityNo.Text = .psIdentityNo
                Me.txtFullName.Text = .psFullName
                Me.txtGivenName.Text = .psGivenName
                Me.txtSurname.Text = .psSurname
                Me.fcbSaluteName.SelectedValue = .piSaluteID
                Me.fcbGenderName.SelectedValue = .piGenderID
                Me.txtEmployeeNote.Text = .ptPersonNote
                If (_MasterGroup = "radAll" Or _MasterGroup = "radOrganizationNameBranch") AndAlso _
                            .取證_依證(EagleClass.eTable.ORGANIZATION, _CompanyID, 0, EagleClass.eGetInteger.ORGANIZATION_ID) >= 0 Then

                    Me.clsEagle.讀員工(Me.clsEagle.取證_依證(EagleClass.eTable.EMPLOYEE, Me.iPersonID, _
                                        Me.clsEagle.取證_依證(EagleClass.eTable.ORGANIZATION, _CompanyID, 0, _
                                            EagleClass.eGetInteger.ORGANIZATION_ID), _
                                            EagleClass.eGetInteger.EMPLOYEE_ID))

                    Me.dteDateBirth.Value = Me.clsEagle.pyDateBirth
                    Me.dteDateJoin.Value = Me.clsEagle.pyDateJoin
                    Me.txtEmergencyContact.Text = Me.clsEagle.psEmergencyContact
                    Me.txtContactPerson.Text = Me.clsEagle.psContactPerson
                    Me.sbrPutImageToPictureBox(Me.picEmployeePhoto, Me.clsEagle.pgEmployeePhoto)
                    Me.sbrPutImageToPictureBox(Me.picSignature, Me.clsEagle.pgSignature)
                End If
                Me.bDisconPerson = .pbDisconPerson

            Else '--- comapany ---

                .讀公司(_MasterID)
                Me.iPersonID = 0    ' make no sense for company have person
                Me.txtIdentityNo.Text = .psRegistrationNo
                Me.txtFullName.Text = .psCompanyName
                Me.txtGivenName.Text = .psCompanyCode
                Me.txtSurname.ResetText()
                Me.fcbSaluteName.SelectedValue = 0
                Me.fcbGenderName.SelectedValue = 0
                Me.txtEmployeeNote.Text = .ptCompanyNote
                Me.bDisconPerson = .pbDisconCompany
            End If

            ' Keeping the communication ID makes batSupportAdd update that record rather than
            ' create a new one when Add is pressed.
            Me.iCommunicationID = .piCommunicationID

            '********* 公共 *********

            .讀通訊(Me.iCommunicationID)
            Me.fcbCityName.SelectedValue = .piCityID
            Me.fcbStateName.SelectedValue = .piStateID
            Me.fcbCountryName.SelectedValue = .piCountryID
            Me.txtPlace.Text = .ptPlace
            Me.txtPostalCode.Text = .psPostalCode
            Me.txtPhoneNo.Text = .psPhoneNo
            Me.txtFaxNo.Text = .psFaxNo
            Me.txtEmail.Text = .psEmail
            Me.txtHandphone.Text = .psHandphone
            Me.txtWebSite.Text = .psWebSite
            Me.tMailAddress = .ptMailAddress
            Me.afbAddressFormat.SelectedIndex = .piAddressFormat

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Sets the buttons for the current state of the form and does nothing before Load ends or
    ''' while fields are filled by code. With no employee, only Add can be enabled, and only when
    ''' fxDataError finds nothing. With an employee, Correct follows fxDataError and Delete and
    ''' Position are enabled.
    ''' </summary>
    Private Sub sbrDataGuard()

        '===========
        'Change All Button
        '===========
        If Not Me.bToTextSub = True Then
            If Not Me.bReset = True Then
                If Me.bNotInitialize Then

                    If Me.iEmployeeID <= 0 Then
                        'new
                        Me.btnPosition.Enabled = False
                        If Me.fxDataError = False Then
                            Me.btnAdd.Enabled = True
                        Else
                            Me.btnAdd.Enabled = False
                        End If
                        Me.btnCorrect.Enabled = False
                        Me.btnDelete.Enabled = False
                        Me.btnLoadImage.Enabled = False
                        Me.btnClearImage.Enabled = False

                    Else
                        'current
                        Me.btnPosition.Enabled = True
                        Me.btnAdd.Enabled = False
                        If Me.fxDataError = False Then
                            Me.btnCorrect.Enabled = True
                        Else
                            Me.btnCorrect.Enabled = False
                        End If
                        Me.btnDelete.Enabled = True

                    End If

                    ' This check decides the final state of both image buttons in either branch
                    ' above.
                    If Me.sTargetPicture <> "" Then 'Only control in Display data
                        Me.btnLoadImage.Enabled = True
                        Me.btnClearImage.Enabled = True
                    Else
                        Me.btnLoadImage.Enabled = False
                        Me.btnClearImage.Enabled = False
                    End If

                End If
            End If
        End If

    End Sub

#End Region

#Region " Reload Data "

    ''' <summary>
    ''' Empties every field and both search filters for a new entry. bReset is True throughout, so
    ''' the change handlers, including those raised by clearing the search name and unticking
    ''' chkShowDisconEmployee, neither mark changes nor refresh fields. The grid is then reloaded
    ''' and TransferToVariable is called on it without copying anything into the fields.
    ''' </summary>
    Private Sub batReset()

        Me.bReset = True

        Me.iEmployeeID = 0
        Me.iPositionID = 0
        Me.iCommunicationID = 0
        Me.iPersonID = 0
        Me.sTargetPicture = ""
        Me.txtEmployeeNo.ResetText()
        Me.txtFullName.Text = ""
        Me.txtIdentityNo.Text = ""
        Me.txtGivenName.Text = ""
        Me.txtSurname.Text = ""
        Me.fcbSaluteName.ResetBox()
        Me.fcbGenderName.ResetBox()
        Me.dteDateBirth.Value = Today
        Me.dteDateJoin.Value = Today
        Me.dteDateLeft.Value = #12/31/2078#
        Me.chkDisconEmployee.Checked = False
        Me.txtEmployeeNote.Text = ""
        Me.tPersonNote = ""
        Me.txtPlace.Text = ""
        Me.txtPostalCode.Text = ""
        Me.tMailAddress = ""
        Me.afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        Me.fcbCityName.ResetBox()
        Me.fcbStateName.ResetBox()
        Me.fcbCountryName.ResetBox()
        Me.txtPhoneNo.Text = ""
        Me.txtHandphone.Text = ""
        Me.txtFaxNo.Text = ""
        Me.txtEmail.Text = ""
        Me.txtWebSite.Text = ""
        Me.txtEmergencyContact.Text = ""
        Me.txtContactPerson.Text = ""
        Me.fcbSearchCountryName.ResetBox()
        Me.txtSearchFullName.ResetText()
        ' Unticking fires chkSearchResignedEmployee_CheckedChanged, which reloads the grid but
        ' skips the field refresh because bReset is set.
        Me.chkShowDisconEmployee.Checked = False
        Me.sbrPutImageToPictureBox(Me.picEmployeePhoto, Me.gBlankImage)
        Me.sbrPutImageToPictureBox(Me.picSignature, Me.gBlankImage)
        '
        'grdEmployee

        Me.batReloadView_grdEmployeeByResigned_ViewCountryFullName()
        Me.grdEmployee.TransferToVariable()

        Me.bDisconPerson = False
        Me.bDataChanged = False

        Me.bReset = False

    End Sub

    ''' <summary>
    ''' Reloads the grid with or without discontinued employees, as the search check box says, and
    ''' selects the last row after an Add. It then re-applies the country and name filters.
    ''' </summary>
    Private Sub batReloadView_grdEmployeeByResigned_ViewCountryFullName()

        With Me.grdEmployee
            If Me.chkShowDisconEmployee.Checked Then
                .FindByDisconEmployee = EmployeeGrid.eBoolean.Yes
            Else
                .FindByDisconEmployee = EmployeeGrid.eBoolean.No
            End If
            Me.grdEmployee.LoadEmployee()

            If Me.bNewClick = True And .VisibleRowCount > 0 Then
                .CurrentRowIndex = Me.grdEmployee.RowCount - 1
            End If

            .ViewByCountryID = Me.fcbSearchCountryName.SelectedValue
            .ViewByFullName = Trim(Me.txtSearchFullName.Text)

        End With

    End Sub

    ''' <summary>
    ''' Maps sRadioButton to a column layout; an empty or unknown name keeps the current layout. It
    ''' then reloads the grid, returns to the row it was on and retranslates the form.
    ''' </summary>
    Private Sub batShowColumn_Translate()

        With Me.grdEmployee
            Select Case Me.sRadioButton
                Case "radParticular"
                    .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = EmployeeGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = EmployeeGrid.eGridStyle.Contact_Auto
            End Select
            Me.grdEmployee.LoadEmployee()
            '
            ' Back on the row it stood on, the fields keep what was typed (after a reload Mono raises CurrentCellChanged even then).
            Me.bNotInitialize = .RowIndex >= .RowCount
            If Me.grdEmployee.VisibleRowCount > 0 Then
                Me.grdEmployee.CurrentRowIndex = Me.clsNebula.修超出為正整數(Me.grdEmployee.RowIndex, Me.grdEmployee.RowCount - 1)
            End If
            Me.bNotInitialize = True

        End With

        Me.clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

    End Sub

#End Region

#Region " Support Adding "


    ''' <summary>
    ''' Stores the title, country, state and city from the combo boxes through the 增 methods. A box
    ''' is reloaded when its call reports success, and the returned ID is selected. Then the mail
    ''' address is composed and the communication record is inserted or updated. Any exception ends
    ''' the sequence, shows the step named in sSupportName and sets bErrorCaught; bSupportAdd keeps
    ''' the place cascades silent meanwhile.
    ''' </summary>
    Private Sub batSupportAdd()

        Me.bErrorCaught = False
        Me.bSupportAdd = True

        Try

            With Me.fcbSaluteName
                Me.sSupportName = "Title"

                Me.clsEagle.增尊稱(.Text, EagleClass.ePOP.SYSTEM)
                If Me.clsEagle.pbSuccess Then .LoadDataSet()

                .SelectedValue = Me.clsEagle.piSaluteID
            End With

            With Me.fcbCountryName
                Me.sSupportName = "Country"

                Me.clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                If Me.clsEagle.pbSuccess Then .LoadDataSet()

                .SelectedValue = Me.clsEagle.piCountryID
            End With

            With Me.fcbStateName
                Me.sSupportName = "State"

                Me.clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
                If Me.clsEagle.pbSuccess Then .LoadDataSet()

                .SelectedValue = Me.clsEagle.piStateID
            End With

            With Me.fcbCityName
                Me.sSupportName = "City"

                Me.clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
                If Me.clsEagle.pbSuccess Then .LoadDataSet()

                .SelectedValue = Me.clsEagle.piCityID
            End With

            Me.sSupportName = "Communication"
            ' 組地址 receives the place parts with the selected format and the COMMA setting; its
            ' result is saved as tMailAddress.
            Me.tMailAddress = Me.clsNebula.組地址(Me.txtPlace.Text, Me.txtPostalCode.Text, Me.fcbCityName.Text, Me.fcbStateName.Text, _
                                                    Me.fcbCountryName.Text, Me.afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)
            ' A new entry (ID 0) creates the communication record and keeps its ID; an existing
            ' record is updated in place.
            If Me.iCommunicationID <= 0 Then

                Me.clsEagle.增通訊(Me.txtPlace.Text, Me.txtPostalCode.Text, Me.fcbCityName.SelectedValue, _
                                   Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, Me.txtWebSite.Text, _
                                   Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, _
                                   Me.tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)

                Me.iCommunicationID = Me.clsEagle.piCommunicationID
            Else

                Me.clsEagle.改通訊(Me.iCommunicationID, Me.txtPlace.Text, Me.txtPostalCode.Text, Me.fcbCityName.SelectedValue, _
                                   Me.fcbStateName.SelectedValue, Me.fcbCountryName.SelectedValue, Me.txtWebSite.Text, _
                                  Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, _
                                   Me.tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)

            End If

        Catch ex As Exception
            MsgBox(Me.clsEagle.譯句子(Me.sSupportName) & vbCrLf & ex.Message)
            '
            bErrorCaught = True
        End Try

        Me.bSupportAdd = False

    End Sub

#End Region

#Region "  Regular  "

    ''' <summary>
    ''' True blocks Add and Correct. The identity number and full name must be non-blank, birth must
    ''' not be after joining, joining must not be after leaving, and at least one of place, website
    ''' or email must be filled. Example: a join date before the birth date, or all three contact
    ''' fields blank, gives True.
    ''' </summary>
    Private Function fxDataError() As Boolean
        ' to check wrong information
        '
        If Trim(Me.txtIdentityNo.Text) = "" Or _
              Trim(Me.txtFullName.Text) = "" Or _
              Me.dteDateJoin.Value.Date < Me.dteDateBirth.Value.Date Or _
              Me.dteDateLeft.Value.Date < Me.dteDateJoin.Value.Date Or _
              (Trim(Me.txtPlace.Text) = "" And Trim(Me.txtWebSite.Text) = "" And _
              Trim(Me.txtEmail.Text) = "") Then
            Return True

        Else
            Return False

        End If

    End Function

#End Region

End Class
