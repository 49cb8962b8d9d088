' Edits person records. A grid of persons drives a set of text boxes and combo boxes, and the
' buttons add, correct, delete or import a person together with its communication (address and
' contact) record through clsEagle. Grid events flow into sbrToText_PersonGrid, which copies the
' current row into the fields, then into sbrDataGuard, which enables the buttons, then into
' sbrVariable. All change handlers share a set of form-level Boolean flags. While bReset, bImport,
' bToTextSub or bSupportAdd is raised, or before load sets bNotInitialize, the handlers skip
' marking data as changed and skip cascading combo values. Both Add and Correct run batSupportAdd
' first, so the lookup values and the communication record exist before the person row is written.
Imports NebulaClassLibrary
Public Class frmPerson

	'宣告變數
	Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClass
	Dim clsMDI As New clsMDIClass
	''' <summary>
	''' The iLast...ID fields hold a combo's selection from before an editor dialog, so it can be
	''' restored after the list is reloaded.
	''' </summary>
	Dim iLastSaluteID As Integer
	Dim iLastGenderID As Integer
	Dim iLastCountryID As Integer
	Dim iLastStateID As Integer
	Dim iLastCityID As Integer
	Dim iPersonID As Integer
	''' <summary>
	''' iCommunicationID is the communication record the person will be saved with.
	''' iLastCommunicationID keeps the other one while chkUseCompanyCommunication swaps between the
	''' person's own record and riCompanyCmmID.
	''' </summary>
	Dim iCommunicationID As Integer
	Dim iLastCommunicationID As Integer
	''' <summary>
	''' Holds the name of the checked view radio button; batShowColumn_Translate matches it by name.
	''' </summary>
	Dim sRadioButton As String
	''' <summary>
	''' Composed mail address text; batSupportAdd rebuilds it before every save.
	''' </summary>
	Dim tMailAddress As String
    Dim sSupportName As String
	''' <summary>
	''' Holds the name of the checked company-group radio button; batReload_grdPerson maps it to a
	''' grid filter.
	''' </summary>
	Dim sGroup As String
	''' <summary>
	''' Stays False until load has filled the grid, so events raised while controls are first
	''' populated are ignored. batShowColumn_Translate lowers it briefly.
	''' </summary>
	Dim bNotInitialize As Boolean
	''' <summary>
	''' Set by CurrentCellChanged so that the MouseUp which follows does not copy the same row a
	''' second time.
	''' </summary>
	Dim bCellChange As Boolean
	''' <summary>
	''' These flags are raised around code that fills fields programmatically. While any is up, the
	''' change handlers neither set bDataChanged nor cascade city, state and country.
	''' </summary>
	Dim bImport As Boolean
	Dim bReset As Boolean
	Dim bToTextSub As Boolean
	''' <summary>
	''' Drives the unsaved-changes prompt when the form closes.
	''' </summary>
	Dim bDataChanged As Boolean
	''' <summary>
	''' Tells btnAdd and btnCorrect whether batSupportAdd hit an exception.
	''' </summary>
	Dim bErrorCaught As Boolean
	Dim bSupportAdd As Boolean
    ''' <summary>
    ''' Keeps the Checked state of the last radio sender. It stays unchanged when the sender is not
    ''' a RadioButton.
    ''' </summary>
    Dim bRadioBoxCheckStatus As Boolean
    Dim rwUnuseCommunication As DataRow
    Dim dsUnuseCommunication As DataSet
    Dim mbrOkCancel As MsgBoxResult
	Dim mbrYesNo As MsgBoxResult
	Dim ctlForm As Control
    Dim ctlContainer As Control
	'聲明外部可存取變數
	Friend riCompanyCmmID As Integer
    Dim MDI As New mdiBusinessSuite2

	''' <summary>
	''' Only in mdiBusinessSuite2.DESIGN mode, shows the current IDs in the title bar so the ID
	''' swaps can be followed while the form is used.
	''' </summary>
	Private Sub sbrVariable()
		If mdiBusinessSuite2.DESIGN Then
			Me.Text = "PerID: " & iPersonID & _
					  "  CmmID:" & iCommunicationID & _
					  "  LastCmmID:" & iLastCommunicationID & _
					  "  rComCmmID:" & riCompanyCmmID
		End If
	End Sub

	''' <summary>
	''' Passes the connection and translation settings to clsEagle and clsMDI; load runs it before
	''' any of their other calls.
	''' </summary>
	Private Sub sbrApplyOption()
		'傳送設定到Eagle Class
		With clsEagle
			.ServerName = mdiBusinessSuite2.SERVER_NAME
			.Database = mdiBusinessSuite2.DATABASE
			.UserID = mdiBusinessSuite2.USER_ID
			.Password = mdiBusinessSuite2.PASSWORD
			.APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
			.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
			' chkAllOrganization widens the grid to every organization. It is shown only when the
			' configured edition is "Professional" and RIGHT_GLOBAL is set, and is hidden in every
			' other case.
			If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
				If mdiBusinessSuite2.RIGHT_GLOBAL Then
					Me.chkAllOrganization.Visible = True
				Else
					Me.chkAllOrganization.Visible = False
				End If
			Else
				Me.chkAllOrganization.Visible = False
			End If
		End With
		'傳送設定到Eagle MDI Class
		With clsMDI
			.ServerName = mdiBusinessSuite2.SERVER_NAME
			.Database = mdiBusinessSuite2.DATABASE
			.UserID = mdiBusinessSuite2.USER_ID
			.Password = mdiBusinessSuite2.PASSWORD
			.HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
		End With
		'傳送設定到使用者控制項
		With Me.afbAddressFormat
			' The format list is loaded before the default index is selected, so the index refers
			' to a loaded entry.
			.LoadAddressFormat()
			.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
		End With
		Me.lnkTutorial.TabStop = False
	End Sub

	''' <summary>
	''' Binds each lookup combo to its field and loads its list. Starts the grid on the current
	''' organization with no company-group filter, matching the radAll default that load stores in
	''' sGroup.
	''' </summary>
	Private Sub sbrApplyConfig()

		With Me.fcbSaluteName
			.DisplayField = FieldComboBox.eField.Salute
			.LoadDataSet()
		End With

		With Me.fcbGenderName
			.DisplayField = FieldComboBox.eField.Gender
			.LoadDataSet()
		End With

		With Me.fcbCityName
			.DisplayField = FieldComboBox.eField.CityName
			.LoadDataSet()
		End With

		With Me.fcbStateName
			.DisplayField = FieldComboBox.eField.StateName
			.LoadDataSet()
		End With

		With Me.fcbCountryName
			.DisplayField = FieldComboBox.eField.CountryName
			.LoadDataSet()
		End With

		With Me.grdPerson
			.ShowColumn = PersonGrid.eGridStyle.Particular_Auto
			.FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .濾CompanyGroup = PersonGrid.eCompanyGroup.All
            .ShowColumn = PersonGrid.eGridStyle.Particular_Auto
        End With

	End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recursive. Gives the control a tooltip from clsMDI.載幫助, keyed by form name and control name
    ''' and passed through clsEagle.譯句子. It descends into a control's children only when that
    ''' control's type is listed in clsMDI.ContainerType, so controls nested inside any other type
    ''' get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, _
             clsEagle.譯句子(clsMDI.載幫助(Me.Name, _
                                .Name)))

            If Array.IndexOf(Me.clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With

    End Sub

	''' <summary>
	''' Order matters: settings first, then lists, then the grid. bNotInitialize is raised only
	''' after LoadPerson, so the grid's own load events do not run the handlers. It is raised before
	''' sbrToText_PersonGrid, so the sbrDataGuard call at the end is not skipped.
	''' </summary>
	Private Sub frmPerson_Lite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Call sbrApplyOption() '取設定
		Call sbrApplyConfig() '讀取
		If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If
		Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
		'先載入資料
		Me.grdPerson.LoadPerson()
		bNotInitialize = True	'阻止Textbox及ComboBox _TextChanged & SelectedIndexChanged
		'將資料顯示出來
		Call sbrToText_PersonGrid()
		' Keeps sGroup in step with the All filter set in sbrApplyConfig. A reload triggered by
		' chkAllOrganization before any group radio is clicked therefore keeps that filter.
		sGroup = "radAll"
		bDataChanged = False
		Call sbrDataGuard() '如無資料用按鈕管制
		Call sbrVariable() '抄變數
        Me.txtFullName.Focus()

	End Sub

	''' <summary>
	''' Answering No to the prompt cancels the close. Otherwise, and whenever nothing changed, it
	''' calls clsEagle.除沒用通訊 with ePOP.ALL and removes the form's name from FORM_OPEN_ARRAYLIST.
	''' </summary>
	Private Sub frmPerson_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If bDataChanged Then
			mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
					 MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
			If mbrYesNo = MsgBoxResult.No Then
				e.Cancel = True
				Exit Sub
			Else
				Call clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
				mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
			End If
		Else
            Call clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
			mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
		End If
	End Sub

	Private Sub grdPerson_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPerson.CurrentCellChanged
		' Runs only when the grid is not itself loading data and the form has finished loading.
		' bCellChange tells the MouseUp that follows that the row was already copied.
		If grdPerson.NotLoadDataSet And bNotInitialize Then
			bCellChange = True
			Call sbrToText_PersonGrid()             '全部文字到textbox
			Call sbrDataGuard() '如無資料用按鈕管制
			Call sbrVariable() '抄變數
		End If
	End Sub

	''' <summary>
	''' A click that stays on the same cell raises no CurrentCellChanged, so MouseUp copies the row
	''' itself, which also puts the stored values back over any unsaved edits. The flag is cleared
	''' at the end either way, so only one MouseUp is skipped.
	''' </summary>
	Private Sub grdPerson_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPerson.MouseUp
		If Not bCellChange Then
			Call sbrToText_PersonGrid()             '全部文字到textbox
			Call sbrDataGuard() '如無資料用按鈕管制
			Call sbrVariable() '抄變數
		End If
		bCellChange = False
	End Sub

	''' <summary>
	''' Clears the flag when focus leaves the grid, so a cell change made by keyboard does not make
	''' the next click skip its refresh.
	''' </summary>
	Private Sub grdPerson_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPerson.Leave
		bCellChange = False
	End Sub

	''' <summary>
	''' Picking a city fills in the state from that city. When the city's state is 0, the country is
	''' taken from the city directly: a city with state 0 and country 7 leaves state at 0 and
	''' selects country 7.
	''' </summary>
	Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
		If fcbCityName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then

			'自動填寫所屬州或國家
			Me.fcbStateName.SelectedValue = clsEagle.取城市之州證(CInt(fcbCityName.SelectedValue))
			If clsEagle.取城市之州證(CInt(fcbCityName.SelectedValue)) = 0 Then
				Me.fcbCountryName.SelectedValue = clsEagle.取城市之國家證(CInt(fcbCityName.SelectedValue))
			End If
			If Not bReset And Not bToTextSub Then bDataChanged = True
			Call sbrVariable() '抄變數
		End If
	End Sub

	Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
		If fcbStateName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then

			'自動填寫所屬國家
			Me.fcbCountryName.SelectedValue = clsEagle.取州之國家證(CInt(fcbStateName.SelectedValue))
			If Not bReset And Not bToTextSub Then bDataChanged = True
			Call sbrVariable() '抄變數
		End If
	End Sub

	''' <summary>
	''' Looks up the chosen country's address format through clsEagle.取證_依證. The format is applied
	''' only when the result is zero or more, so a negative result keeps the current format. Unlike
	''' the city and state handlers, this one also stops while bReset is set.
	''' </summary>
	Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
		If fcbCountryName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bReset And Not bSupportAdd Then
			Dim riFormat As Integer
			riFormat = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, CInt(fcbCountryName.SelectedValue), 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
			If riFormat >= 0 Then
				Me.afbAddressFormat.SelectedIndex = riFormat
			End If
			bDataChanged = True
			Call sbrVariable() '抄變數
		End If
	End Sub

	''' <summary>
	''' Each switch raises CheckedChanged twice: once for the button losing its check and once for
	''' the button gaining it. Only the call whose sender is now checked reloads, so the grid loads
	''' once per switch.
	''' </summary>
	Private Sub radPersonForm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radAll.CheckedChanged, radUnspecified.CheckedChanged, radSupplierNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radBankNameBranch.CheckedChanged

        If sender.GetType() Is GetType(System.Windows.Forms.RadioButton) Then
            bRadioBoxCheckStatus = (CType(sender, RadioButton)).Checked
        End If

        If bNotInitialize And bRadioBoxCheckStatus Then
            If sender.GetType() Is GetType(System.Windows.Forms.RadioButton) Then
                sGroup = (CType(sender, RadioButton)).Name
            End If
            ' The grid is reloaded before the row is copied, because the current row may belong to
            ' the old filter.
            Call batReload_grdPerson()  '重讀資料
            Call sbrToText_PersonGrid()             '全部文字到textbox
            Call sbrDataGuard() '如無資料用按鈕管制
            Call sbrVariable() '抄變數
        End If
	End Sub

	Private Sub chkAllOrganization_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllOrganization.CheckedChanged
		If bNotInitialize Then
			Call batReload_grdPerson()  '重讀資料
			Call sbrToText_PersonGrid()             '全部文字到textbox
			Call sbrDataGuard() '如無資料用按鈕管制
			Call sbrVariable() '抄變數
		End If
	End Sub

	''' <summary>
	''' Only the newly checked button acts; its name selects the column layout.
	''' </summary>
	Private Sub radView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radParticular.CheckedChanged, radContact.CheckedChanged, radLocation.CheckedChanged
		If bNotInitialize Then
			If DirectCast(sender, RadioButton).Checked Then
				sRadioButton = DirectCast(sender, RadioButton).Name
				Call batShowColumn_Translate()
			End If
		End If
	End Sub

	''' <summary>
	''' Marking a person as left is refused while clsEagle.查全部負責員工已中止 returns False for that person,
	''' while unchecking is always accepted. Nothing happens for an unsaved person (iPersonID 0).
	''' </summary>
	Private Sub chkDisconPerson_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconPerson.CheckedChanged
		If bNotInitialize And Not bReset And Not bToTextSub Then

			With clsEagle
				If iPersonID > 0 Then
					If Me.chkDisconPerson.Checked Then
						If Not .查全部負責員工已中止(iPersonID) Then
							MsgBox(.譯句子("Person '") & grdPerson.psFullName & _
								   (" (" & grdPerson.psIdentityNo & ")").Replace(" ()", "") & _
								   .譯句子("' still active, mark left is not allow."), _
								   MsgBoxStyle.OkOnly, _
								   .譯句子("Person Left"))
							' bReset is raised around the reversal, so the handler, re-entered by
							' the Checked change, returns at once instead of marking data changed.
							bReset = True
							chkDisconPerson.Checked = False
							bReset = False
						Else
							bDataChanged = True
						End If
					Else
						bDataChanged = True
					End If
				End If
			End With

		End If
	End Sub

	''' <summary>
	''' Swaps the communication ID the person will be saved with. Example with riCompanyCmmID 40 and
	''' own record 12: checking gives iLast 12 and current 40, and loads record 40 into read-only
	''' fields. Unchecking clears and unlocks the fields, restores current to 12 and loads it.
	''' Without a company record, unchecking moves the current ID into iLast and sets current to 0,
	''' leaving the fields blank for a new record.
	''' </summary>
	Private Sub chkUseCompanyCommunication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseCompanyCommunication.CheckedChanged
		If bNotInitialize Then

			' The handler tests only bNotInitialize, so it also runs when batReset or
			' sbrToText_PersonGrid change Checked.
			If Me.chkUseCompanyCommunication.Checked Then
				Call batDisableCommunication()
				If riCompanyCmmID > 0 Then
					iLastCommunicationID = iCommunicationID
					iCommunicationID = riCompanyCmmID
				Else
					If iLastCommunicationID > 0 Then
						iCommunicationID = iLastCommunicationID
					End If
				End If
			Else
				Call batResetCommunication()
				Call batEnableCommunication()
				If riCompanyCmmID > 0 Then
					iCommunicationID = iLastCommunicationID
				Else
					iLastCommunicationID = iCommunicationID
					iCommunicationID = 0
				End If

			End If

			' Fields are filled only for a positive ID; with 0 they keep whatever
			' batResetCommunication left in them.
			If iCommunicationID > 0 Then
				With clsEagle
					'通訊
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
				End With
			End If
		End If
	End Sub

	''' <summary>
	''' Starts the tutorial page, built from DOMAIN, PRODUCT_ID, PRODUCT_VERSION and a fixed topic,
	''' through the shell. If that throws, the same address is shown in a message so the user can
	''' open it by hand.
	''' </summary>
	Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & _
                          "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                          "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & _
                          "&TopicID=155#Person_Editor")
        Catch ex As Exception

			MsgBox("Error while open Web Browser, please visit '" & _
					mdiBusinessSuite2.DOMAIN & _
					"/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
					"&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & _
					"&TopicID=155#Person_Editor" & _
						"' with other browser")

        End Try

    End Sub

	''' <summary>
	''' These four fields feed fxDataError, so besides marking a change this handler re-runs
	''' sbrDataGuard to update Add and Correct while the user types.
	''' </summary>
	Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged, txtPlace.TextChanged, txtFullName.TextChanged, txtWebSite.TextChanged
		If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
			bDataChanged = True
			Call sbrDataGuard() '如無資料用按鈕管制
		End If
	End Sub

	''' <summary>
	''' Rebuilds the full name as the given name, a space and the surname, each trimmed: " Ann " and
	''' "Lee " give "Ann Lee". Setting txtFullName raises Mandate_TextChanged, which re-runs
	''' sbrDataGuard. With both parts empty the result is a single space, which fxDataError trims
	''' and treats as blank.
	''' </summary>
	Private Sub Name_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSurname.TextChanged, txtGivenName.TextChanged
		If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
			txtFullName.Text = txtGivenName.Text.Trim() & " " & txtSurname.Text.Trim()
			bDataChanged = True
		End If
	End Sub

	''' <summary>
	''' Only marks data changed. These fields play no part in fxDataError, so the buttons are not
	''' re-checked.
	''' </summary>
	Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.TextChanged, fcbStateName.TextChanged, fcbCountryName.TextChanged, fcbSaluteName.TextChanged, fcbSaluteName.SelectedIndexChanged, fcbGenderName.SelectedIndexChanged
		If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
			bDataChanged = True
		End If
	End Sub

	Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaxNo.TextChanged, txtHandphone.TextChanged, txtIdentityNo.TextChanged, txtPhoneNo.TextChanged, txtPersonNote.TextChanged, txtPostalCode.TextChanged
		If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
			bDataChanged = True
		End If
	End Sub

	''' <summary>
	''' After the label dialog closes, a non-empty new text is applied to the affected controls
	''' through clsMDI.翻譯影響的物件. clsEagle.Translate is then reassigned from
	''' mdiBusinessSuite2.TRANSLATE_DATASET, and the grid columns are rebuilt when rbReverse is set.
	''' </summary>
	Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
		Dim frmLabelForm As New frmChangeLabel
		With frmLabelForm
			.rfrmScannedForm = Me
			.ShowDialog()
			If .rsNewText <> "" Then
				Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
				clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
				If .rbReverse Then
					Call batShowColumn_Translate()
				End If
			End If
			.Dispose()
		End With
	End Sub

	''' <summary>
	''' The three status panels are filled only when a saved person is selected. They report the
	''' same conditions that btnDelete and chkDisconPerson check before allowing their actions.
	''' </summary>
	Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
		Dim frmHelpForm As New frmHelp
		With frmHelpForm
			Call clsEagle.讀幫助(Me.Name, Me.Name)
			.txtHelpTitle.Text = clsEagle.psHelpTipTitle
			.txtHelpNote.Text = clsEagle.psHelpTipNote
			If iPersonID > 0 Then
				With .pnlName
					If grdPerson.psIdentityNo = "" Then
						.Text = grdPerson.psFullName
					Else
						.Text = grdPerson.psFullNameIdentity
					End If

				End With
				With .pnlStatus1
					If clsEagle.查已使用(EagleClass.eTable.PERSON, iPersonID) Then
						.Text = clsEagle.譯句子("Person used")
					Else
						.Text = clsEagle.譯句子("Person never use")
					End If
					.ToolTipText = clsEagle.譯句子("Can't Delete if used")
				End With
				With .pnlStatus2
					If clsEagle.查全部負責員工已中止(iPersonID) Then
						.Text = clsEagle.譯句子("Left all")
					Else
						.Text = clsEagle.譯句子("Still employed")
					End If
					.ToolTipText = clsEagle.譯句子("Can't mark Left if still employed in any Company.")
				End With
				With .pnlStatus3
					If grdPerson.psUserName.Trim <> "" Then
						.Text = clsEagle.譯句子("Is User")
					Else
						.Text = clsEagle.譯句子("Not User")
					End If
					.ToolTipText = clsEagle.譯句子("Can't Delete if the person have User Account")
				End With

			End If
			.ShowDialog()
			.Dispose()
		End With
	End Sub

	''' <summary>
	''' Clears the form for a new entry, with bReset keeping the change handlers from marking data
	''' changed. Unchecking chkUseCompanyCommunication still runs its handler, which leaves both IDs
	''' at 0 because they are already 0. The checkbox is enabled only when a company record is
	''' available.
	''' </summary>
	Private Sub batReset()
		bReset = True	'防止以下變數啟動checkchange事件& checktextchange事件
		iPersonID = 0
		iCommunicationID = 0
		iLastCommunicationID = 0
		txtIdentityNo.ResetText()
		txtFullName.ResetText()
		fcbGenderName.ResetBox()
		txtGivenName.ResetText()
		txtSurname.ResetText()
		fcbSaluteName.ResetBox()
		fcbGenderName.ResetBox()
		txtPersonNote.ResetText()
		chkDisconPerson.Checked = False
        With Me.chkUseCompanyCommunication
            .Checked = False
            If riCompanyCmmID > 0 Then
                .Enabled = True
            Else
                .Enabled = False
            End If
        End With
		Call batResetCommunication()
		bDataChanged = False
		bReset = False
	End Sub

	''' <summary>
	''' Applies the organization scope (all organizations or only the current one) and maps sGroup
	''' to a company-group filter before reloading. radUnspecified and any unmatched name fall
	''' through to Unspecified.
	''' </summary>
	Private Sub batReload_grdPerson()
		With grdPerson
			If chkAllOrganization.Checked Then
				.FindByMasterORGANIZATION_IDs = PersonGrid.eORGANIZATION_ID.All
			Else
				.FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
			End If

			Select Case sGroup
				Case "radAll"
					.濾CompanyGroup = PersonGrid.eCompanyGroup.All
				Case "radBankNameBranch"
					.濾CompanyGroup = PersonGrid.eCompanyGroup.Bank
				Case "radSupplierNameBranch"
					.濾CompanyGroup = PersonGrid.eCompanyGroup.Supplier
				Case "radCustomerNameBranch"
					.濾CompanyGroup = PersonGrid.eCompanyGroup.Customer
				Case "radOrganizationNameBranch"
					.濾CompanyGroup = PersonGrid.eCompanyGroup.Organization
				Case Else
					.濾CompanyGroup = PersonGrid.eCompanyGroup.Unspecified
            End Select

            ' 裝載 Person 
            .LoadPerson()
        End With
	End Sub

	''' <summary>
	''' An unmatched sRadioButton leaves the column layout as it is, but the grid is still reloaded
	''' and the labels re-applied.
	''' </summary>
	Private Sub batShowColumn_Translate()
		With Me.grdPerson
			Select Case sRadioButton
				Case "radParticular"
					.ShowColumn = PersonGrid.eGridStyle.Particular_Auto
				Case "radLocation"
					.ShowColumn = PersonGrid.eGridStyle.Location_Auto
				Case "radContact"
					.ShowColumn = PersonGrid.eGridStyle.Contact_Auto
			End Select
			.LoadPerson()
			' Back on the row it stood on, the fields keep what was typed (after a reload Mono raises CurrentCellChanged even then).
			bNotInitialize = .RowIndex >= .RowCount
			If .VisibleRowCount > 0 Then
				.CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
			End If
			' Restored so that later user events are handled again.
			bNotInitialize = True
		End With
		Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
	End Sub

	''' <summary>
	''' Sets the address format back to the configured default rather than clearing it.
	''' </summary>
	Private Sub batResetCommunication()
		Me.txtPlace.ResetText()
		Me.txtPostalCode.ResetText()
		tMailAddress = ""
		afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
		fcbCityName.ResetBox()
		fcbStateName.ResetBox()
		fcbCountryName.ResetBox()
		Me.txtPhoneNo.ResetText()
		Me.txtFaxNo.ResetText()
		Me.txtEmail.ResetText()
		Me.txtHandphone.ResetText()
		Me.txtWebSite.ResetText()
	End Sub

	''' <summary>
	''' Each setting made here is undone by batEnableCommunication. Only place, web site and email
	''' also get the greyed background.
	''' </summary>
	Private Sub batDisableCommunication()
		With txtPlace
			.ReadOnly = True
			.BackColor = System.Drawing.SystemColors.Control
		End With
		Me.txtPostalCode.ReadOnly = True
		Me.afbAddressFormat.Enabled = False
		Me.fcbCityName.Enabled = False
		Me.btnEditCityName.Enabled = False
		Me.fcbStateName.Enabled = False
		Me.btnEditStateName.Enabled = False
		Me.fcbCountryName.Enabled = False
		Me.btnEditCountryName.Enabled = False
		With txtWebSite
			.ReadOnly = True
			.BackColor = System.Drawing.SystemColors.Control

		End With
		Me.txtPhoneNo.ReadOnly = True
		Me.txtFaxNo.ReadOnly = True
		With txtEmail
			.ReadOnly = True
			.BackColor = System.Drawing.SystemColors.Control
		End With
		Me.txtHandphone.ReadOnly = True
	End Sub

	''' <summary>
	''' Mirrors batDisableCommunication. Honeydew marks the three fields that fxDataError reads
	''' besides the full name.
	''' </summary>
	Private Sub batEnableCommunication()
		With txtPlace
			.ReadOnly = False
			.BackColor = System.Drawing.Color.Honeydew
		End With
		Me.txtPostalCode.ReadOnly = False
		Me.afbAddressFormat.Enabled = True
		Me.fcbCityName.Enabled = True
		Me.btnEditCityName.Enabled = True
		Me.fcbStateName.Enabled = True
		Me.btnEditStateName.Enabled = True
		Me.fcbCountryName.Enabled = True
		Me.btnEditCountryName.Enabled = True
		With txtWebSite
			.ReadOnly = False
			.BackColor = System.Drawing.Color.Honeydew
		End With
		Me.txtPhoneNo.ReadOnly = False
		Me.txtFaxNo.ReadOnly = False
		With txtEmail
			.ReadOnly = False
			.BackColor = System.Drawing.Color.Honeydew
		End With
		Me.txtHandphone.ReadOnly = False
	End Sub

	''' <summary>
	''' Writes the lookup values and the communication record before the person row. Each lookup
	''' combo's typed text goes to its clsEagle add method, and the list is reloaded when pbSuccess
	''' is set. The ID from clsEagle is selected in either case. bSupportAdd stops the city and
	''' state handlers from cascading over these selections, and sSupportName tracks the step so an
	''' exception message names it.
	''' </summary>
	Private Sub batSupportAdd()
		bErrorCaught = False
		bSupportAdd = True
        Try

			'增尊稱
			With Me.fcbSaluteName
				sSupportName = "Title"
				clsEagle.增尊稱(.Text, EagleClass.ePOP.SYSTEM)
				If clsEagle.pbSuccess Then
					.LoadDataSet()
				End If
				.SelectedValue = clsEagle.piSaluteID
			End With

			'增國家
			With Me.fcbCountryName
				sSupportName = "Country"
				clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
				If clsEagle.pbSuccess Then
					.LoadDataSet()
				End If
				.SelectedValue = clsEagle.piCountryID
			End With

			'增州
			With Me.fcbStateName
				sSupportName = "State"
				clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
				If clsEagle.pbSuccess Then
					.LoadDataSet()
				End If
				.SelectedValue = clsEagle.piStateID
			End With

			'增城市 用fcbCityName
			With Me.fcbCityName
				sSupportName = "City"
				clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
				If clsEagle.pbSuccess Then
					.LoadDataSet()
				End If
				.SelectedValue = clsEagle.piCityID
			End With

			'增 / 改通訊
			sSupportName = "Communication"
			' The mail address is composed from the current text and the selected format, so it
			' matches what is saved in the same step.
			With clsNebula
				tMailAddress = .組地址( _
					 Me.txtPlace.Text, Me.txtPostalCode.Text, fcbCityName.Text, _
					 fcbStateName.Text, fcbCountryName.Text, _
					 Me.afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)
			End With

			' With no communication ID, a record is created and its new ID kept for the person.
			' Otherwise the existing record is updated; while chkUseCompanyCommunication holds
			' riCompanyCmmID, that is the company's record.
			If iCommunicationID <= 0 Then
				clsEagle.增通訊(Me.txtPlace.Text, Me.txtPostalCode.Text, CInt(Me.fcbCityName.SelectedValue), CInt(Me.fcbStateName.SelectedValue), CInt(Me.fcbCountryName.SelectedValue), Me.txtWebSite.Text, Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
				iCommunicationID = clsEagle.piCommunicationID
			Else
				clsEagle.改通訊(iCommunicationID, Me.txtPlace.Text, Me.txtPostalCode.Text, CInt(Me.fcbCityName.SelectedValue), CInt(Me.fcbStateName.SelectedValue), CInt(Me.fcbCountryName.SelectedValue), Me.txtWebSite.Text, Me.txtPhoneNo.Text, Me.txtHandphone.Text, Me.txtFaxNo.Text, Me.txtEmail.Text, tMailAddress, Me.afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
			End If

		Catch ex As Exception
			MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
			bErrorCaught = True
		End Try

		' Cleared after the Try, so a failed step still lets the handlers run again.
		bSupportAdd = False
	End Sub

	''' <summary>
	''' Leaves a blank form in which Add is governed by fxDataError.
	''' </summary>
	Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
		Call batReset()	   '顯示空白資料
		Call sbrDataGuard() '如無資料用按鈕管制
		Call sbrVariable() '抄變數
        Me.txtFullName.Focus()
	End Sub

	''' <summary>
	''' After a successful insert the grid is reloaded and moved to its last row, then the form is
	''' cleared for another entry. If batSupportAdd caught an exception, the person is not written.
	''' </summary>
	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		Call batSupportAdd()
		If Not bErrorCaught Then
			With clsEagle
				.增人物(iCommunicationID, CInt(Me.fcbSaluteName.SelectedValue), CInt(Me.fcbGenderName.SelectedValue), Me.txtFullName.Text, Me.txtGivenName.Text, Me.txtSurname.Text, Me.txtIdentityNo.Text, Me.txtPersonNote.Text, Me.chkDisconPerson.Checked, EagleClass.ePOP.ALL)
				If .pbSuccess Then
					With grdPerson
						.LoadPerson()
						If .VisibleRowCount > 0 Then
							.CurrentRowIndex = .RowCount - 1
						End If
					End With
					Call batReset()	   '顯示空白資料
					Call sbrDataGuard() '如無資料用按鈕管制
					Call sbrVariable() '抄變數
                    Me.txtFullName.Focus()
                End If
			End With
		Else
			MsgBox(clsEagle.譯句子("Error during writing to database, new Person adding aborted!"))
		End If
	End Sub

	''' <summary>
	''' Saves all fields over the current person, then reloads the grid and copies the row back, so
	''' the fields show the stored values and bDataChanged ends False.
	''' </summary>
	Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
		Call batSupportAdd()
		If Not bErrorCaught Then
			With clsEagle
				.改人物(EagleClass.eUpdate.All, iPersonID, iCommunicationID, CInt(Me.fcbSaluteName.SelectedValue), CInt(Me.fcbGenderName.SelectedValue), Me.txtFullName.Text, Me.txtGivenName.Text, Me.txtSurname.Text, Me.txtIdentityNo.Text, Me.txtPersonNote.Text, Me.chkDisconPerson.Checked, EagleClass.ePOP.ALL)
				If .pbSuccess Then
					With grdPerson
						.LoadPerson()
						If .VisibleRowCount > 0 Then
							' Returns the grid to the row it stood on before the reload, passing
							' RowIndex and the last valid index to clsNebula.修超出為正整數.
							.CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
						End If
					End With
					Call sbrToText_PersonGrid()
					bDataChanged = False
					Call sbrDataGuard() '如無資料用按鈕管制
					Call sbrVariable() '抄變數
                    Me.grdPerson.Focus()
                End If
			End With
		Else
			MsgBox(clsEagle.譯句子("Error during writing to database, Person correction aborted!"))
		End If
	End Sub

    ''' <summary>
    ''' Deletion needs an empty user name, clsEagle.查已使用 returning False for the person, and the
    ''' user's confirmation.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If grdPerson.psUserName.Trim = "" Then
                If Not clsEagle.查已使用(EagleClass.eTable.PERSON, iPersonID) Then

                    mbrOkCancel = MsgBox(.譯句子("Person '") & grdPerson.psFullName & _
                            (" (" & grdPerson.psIdentityNo & ")").Replace(" ()", "") & _
                            .譯句子("' will be Deleted permanently!"), _
                            MsgBoxStyle.OkCancel, .譯句子("Delete Person"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪人物(iPersonID, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            Try

                                ' The communication record is deleted after the person. Any
                                ' exception there is ignored so the grid still refreshes, since
                                ' the person row is already gone.
                                .刪通訊(iCommunicationID, EagleClass.ePOP.SYSTEM)
                            Catch ex As Exception

                            End Try
                            grdPerson.LoadPerson()
                            Call sbrToText_PersonGrid()
                            bDataChanged = False
                            Call sbrDataGuard() '如無資料用按鈕管制
                            Call sbrVariable() '抄變數
                            Me.grdPerson.Focus()
                        End If
                    End If
                Else
                    MsgBox(.譯句子("Person '") & grdPerson.psFullName & _
                           (" (" & grdPerson.psIdentityNo & ")").Replace(" ()", "") & _
                           .譯句子("' is used in other table. Delete is not allow."), _
                           MsgBoxStyle.OkOnly, .譯句子("Delete Person"))
                End If
            Else
                MsgBox(.譯句子("Person '") & grdPerson.psFullName & _
                       (" (" & grdPerson.psIdentityNo & ")").Replace(" ()", "") & _
                       .譯句子("' is registered user for this program, Delete is not allow."), _
                       MsgBoxStyle.OkOnly, .譯句子("Delete Person"))

            End If

        End With

	End Sub

	Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Remembers the selection before the editor opens, because reloading the list after a change
	''' loses it. The four editor buttons below follow the same pattern.
	''' </summary>
	Private Sub btnEditSaluteName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditSaluteName.Click
		iLastSaluteID = CInt(fcbSaluteName.SelectedValue)
		Dim frmCommonEditorForm As New frmCommonEditor
		With frmCommonEditorForm
			.Icon = Me.Icon
			.riIdentity = CInt(fcbSaluteName.SelectedValue)
			.rsFormText = clsEagle.譯句子("Title Editor ")
			.rsColumnName = clsEagle.譯句子("Title")
			.EditColumn = frmCommonEditor.eColumnName.SaluteName
			.ShowDialog()
		End With
		If frmCommonEditorForm.rbChanged Then
			fcbSaluteName.LoadDataSet()
			fcbSaluteName.SelectedValue = iLastSaluteID
		End If
		frmCommonEditorForm.Dispose()
	End Sub

	Private Sub btnEditGenderName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditGenderName.Click
		iLastGenderID = CInt(fcbGenderName.SelectedValue)
		Dim frmCommonEditorForm As New frmCommonEditor
		With frmCommonEditorForm
			.Icon = Me.Icon
			.riIdentity = CInt(fcbGenderName.SelectedValue)
			.rsFormText = clsEagle.譯句子("Gender Editor ")
			.rsColumnName = clsEagle.譯句子("Gender")
			.EditColumn = frmCommonEditor.eColumnName.GenderName
			.ShowDialog()
		End With
		If frmCommonEditorForm.rbChanged Then
			fcbGenderName.LoadDataSet()
			fcbGenderName.SelectedValue = iLastGenderID
		End If
		frmCommonEditorForm.Dispose()
	End Sub

	Private Sub btnEditCityName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCityName.Click
		iLastCityID = CInt(fcbCityName.SelectedValue)
		Dim frmCommonEditorForm As New frmCommonEditor
		With frmCommonEditorForm
			.Icon = Me.Icon
			.riIdentity = CInt(fcbCityName.SelectedValue)
			.rsFormText = clsEagle.譯句子("City Editor ")
			.rsColumnName = clsEagle.譯句子("City")
			.EditColumn = frmCommonEditor.eColumnName.CityName
			.ShowDialog()
		End With
		If frmCommonEditorForm.rbChanged Then
			fcbCityName.LoadDataSet()
			fcbCityName.SelectedValue = iLastCityID
		End If
		frmCommonEditorForm.Dispose()
	End Sub

	Private Sub btnEditStateName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditStateName.Click
		iLastStateID = CInt(fcbStateName.SelectedValue)
		Dim frmCommonEditorForm As New frmCommonEditor
		With frmCommonEditorForm
			.Icon = Me.Icon
			.riIdentity = CInt(fcbStateName.SelectedValue)
			.rsFormText = clsEagle.譯句子("State Editor ")
			.rsColumnName = clsEagle.譯句子("State")
			.EditColumn = frmCommonEditor.eColumnName.StateName
			.ShowDialog()
		End With
		If frmCommonEditorForm.rbChanged Then
			fcbStateName.LoadDataSet()
			fcbStateName.SelectedValue = iLastStateID
		End If
		frmCommonEditorForm.Dispose()
	End Sub

	Private Sub btnEditCountryName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click
		iLastCountryID = CInt(fcbCountryName.SelectedValue)
		Dim frmCommonEditorForm As New frmCommonEditor
		With frmCommonEditorForm
			.Icon = Me.Icon
			.riIdentity = CInt(fcbCountryName.SelectedValue)
			.rsFormText = clsEagle.譯句子("Country Editor ")
			.rsColumnName = clsEagle.譯句子("Country")
			.EditColumn = frmCommonEditor.eColumnName.CountryName
			.ShowDialog()
		End With
		If frmCommonEditorForm.rbChanged Then
			fcbCountryName.LoadDataSet()
			fcbCountryName.SelectedValue = iLastCountryID
		End If
		frmCommonEditorForm.Dispose()
	End Sub

	''' <summary>
	''' bImport stays up for the whole import, so fields filled by sbrImportToText do not mark data
	''' changed. btnNext.PerformClick clears the form first, and any riMasterID other than -1 is
	''' imported.
	''' </summary>
	Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
		bImport = True	'阻止Textbox及CheckBox _TextChanged此段時間運作
		Dim frmMasterImporterForm As New frmMasterImporter
		With frmMasterImporterForm
			.Icon = Me.Icon
			.Text = clsEagle.譯句子("Import To Person")
			.ShowDialog()
			If .riMasterID <> -1 Then
				Call btnNext.PerformClick()
				Call sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
			End If
			.Dispose()
		End With
		bImport = False '取消失活
		Call sbrDataGuard() '如無資料用按鈕管制
		Call sbrVariable() '抄變數
        ' Focus goes to Add because the imported data is ready to save.
        Me.btnAdd.Focus()
	End Sub

	''' <summary>
	''' bToTextSub stays up while the row is copied, so the field handlers ignore these assignments.
	''' bDataChanged ends False because the fields now match the grid.
	''' </summary>
	Private Sub sbrToText_PersonGrid()
		bToTextSub = True	'防止付換個內textbox_textsub改原先的值
		With grdPerson
			.TransferToVariable()
			.CaptionText = clsEagle.譯句子("Person: ") & .psFullName

			iPersonID = .piPersonID
			iCommunicationID = .piCommunicationID
			iLastCommunicationID = 0
			txtIdentityNo.Text = .psIdentityNo
			txtFullName.Text = .psFullName
			txtGivenName.Text = .psGivenName
			txtSurname.Text = .psSurname
			' Without a saved person, salute and gender are reset instead of set from the row.
			If iPersonID > 0 Then
				fcbSaluteName.SelectedValue = .piSaluteID
				fcbGenderName.SelectedValue = .piGenderID
			Else
				fcbSaluteName.ResetBox()
				fcbGenderName.ResetBox()
			End If
			txtPersonNote.Text = .ptPersonNote
			chkDisconPerson.Checked = .pbDisconPerson
			'通訊
			If clsEagle.查是公司通訊(iCommunicationID) Then
				Me.chkUseCompanyCommunication.Checked = True
                Me.chkUseCompanyCommunication.Enabled = True
            Else
				Me.chkUseCompanyCommunication.Checked = False
				If riCompanyCmmID > 0 Then
					Me.chkUseCompanyCommunication.Enabled = True
				Else
					Me.chkUseCompanyCommunication.Enabled = False
				End If
			End If
			txtPlace.Text = .ptPlace
			txtPostalCode.Text = .psPostalCode
			tMailAddress = .ptMailAddress
			' A row without a saved person takes the configured default format.
			If iPersonID > 0 Then
				afbAddressFormat.SelectedIndex = .piAddressFormat
			Else
				afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
			End If
			fcbCityName.SelectedValue = .piCityID
			fcbStateName.SelectedValue = .piStateID
			fcbCountryName.SelectedValue = .piCountryID
			txtWebSite.Text = .psWebSite
			txtPhoneNo.Text = .psPhoneNo
			txtHandphone.Text = .psHandPhone
			txtFaxNo.Text = .psFaxNo
			txtEmail.Text = .psEmail
		End With
		'啟動失活
		bDataChanged = False
		bToTextSub = False
	End Sub

    ''' <summary>
    ''' 載入資料 第二階段
    ''' </summary>
    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)
        ' For a person, iPersonID becomes that person's ID, so sbrDataGuard later offers Correct
        ' instead of Add. A company gives iPersonID 0, so its data is offered for Add as a new
        ' person, with registration number, name and code placed in identity, full name and given
        ' name.
        With clsEagle

            If _IsIndividual Then '輸入人員
                .讀人物(_MasterID)
                iPersonID = _MasterID
                txtIdentityNo.Text = .psIdentityNo
                txtFullName.Text = .psFullName
                txtGivenName.Text = .psGivenName
                txtSurname.Text = .psSurname
                fcbSaluteName.SelectedValue = .piSaluteID
                fcbGenderName.SelectedValue = .piGenderID
                txtPersonNote.Text = .ptPersonNote
            Else  '輸入公司
                .讀公司(_MasterID)
                iPersonID = 0
                txtIdentityNo.Text = .psRegistrationNo
                txtFullName.Text = .psCompanyName
                txtGivenName.Text = .psCompanyCode
                txtSurname.ResetText()
                fcbSaluteName.SelectedValue = 0
                fcbGenderName.SelectedValue = 0
                txtPersonNote.Text = .ptCompanyNote
            End If
            '通訊
            iCommunicationID = .piCommunicationID
            ' The communication ID comes from the record just read, so saving will update that
            ' existing record rather than create a copy.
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

	''' <summary>
	''' And binds tighter than Or, so the data counts as incomplete when the full name is blank, or
	''' when place, web site and email are all blank. Name "Ann" with only an email passes; name
	''' "Ann" with none of the three fails.
	''' </summary>
	Private Function fxDataError() As Boolean
		If Trim(txtFullName.Text) = "" Or Trim(txtPlace.Text) = "" And Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "" Then
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' Acts only outside programmatic filling and after load. An unsaved person (ID 0 or less) can
	''' only be added; a saved one can be corrected or deleted but never added. fxDataError gates
	''' Add and Correct, while Delete depends only on the ID.
	''' </summary>
	Private Sub sbrDataGuard()
		If Not bToTextSub And Not bReset And bNotInitialize Then
			If iPersonID <= 0 Then
				If fxDataError() Then
					btnAdd.Enabled = False
				Else
					btnAdd.Enabled = True
				End If
				btnCorrect.Enabled = False
				btnDelete.Enabled = False
			Else : btnAdd.Enabled = False
				If fxDataError() Then
					btnCorrect.Enabled = False
				Else
					btnCorrect.Enabled = True
				End If
				btnDelete.Enabled = True
			End If
		End If
	End Sub

End Class
