''' <summary>
''' Edits the current organization's customers: a grid lists the existing customers, and the boxes
''' under it hold one customer's company identity, currency, payment mode and address. Selecting a
''' grid row copies it into the editors through sbrToText_CustomerGrid, and typing the name of a
''' company that already exists pulls that company's stored data through clsEagle. Add and Correct
''' write back in a fixed order: the field, country, state and city lookups first, then the
''' communication record, then the company, then the customer row, and after that the grid reloads;
''' Delete removes only the customer row. The flags bNotInitialize, bReset, bImport, bToTextSub and
''' bSupportAdd stop the change handlers from reacting while code fills the controls, and
''' bDataChanged records user edits so that Closing can ask before they are lost. sbrDataGuard
''' enables Add only when no customer is selected and Correct/Delete only when one is, with
''' fxDataError gating Add and Correct.
''' </summary>
Public Class frmCustomer : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data-access object whose connection settings come from sbrApplyOption. Most calls hand back
    ''' their results in its p-prefixed properties (piCompanyID, pbSuccess, psCompanyName...), so
    ''' read those right after the call, before another call overwrites them.
    ''' </summary>
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' Used here only to build the mail-address text in batSupportAdd and to bring the grid's row
    ''' index back into range after a reload.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Supplies help-tip lookup, form translation and the list of container types that
    ''' sbrScanControl descends into.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' IDs of the customer being edited and of its company and communication records. A value of 0
    ''' or less means none; sbrDataGuard chooses between Add and Correct/Delete from iCustomerID
    ''' alone.
    ''' </summary>
    Private iCustomerID, iCompanyID, iCommunicationID As Integer
    ''' <summary>
    ''' Each ID is saved just before its editor dialog opens, so that the same entry can be selected
    ''' again once the list reloads.
    ''' </summary>
    Private iLastCountryID, iLastStateID, iLastCityID, iLastFieldID As Integer
    ''' <summary>
    ''' Name of the view radio button that is checked; batShowColumn_Translate maps it to a grid
    ''' column style.
    ''' </summary>
    Private sRadioButton As String
    ''' <summary>
    ''' tCompanyNote holds the company's own note apart from txtCustomerNote, which shows the
    ''' customer note when a row is loaded from the grid; updates to the company send tCompanyNote.
    ''' sSupportName names the write step that is running, so an error message can say which one
    ''' failed.
    ''' </summary>
    Private tMailAddress, sSupportName, tCompanyNote As String
    ''' <summary>
    ''' bNotInitialize stays False until Load has filled the form, and every handler checks it.
    ''' bCellChange stops MouseUp from refreshing a second time after CurrentCellChanged. bReset,
    ''' bImport and bToTextSub are raised while code sets control values. bErrorCaught reports a
    ''' failed write step to the button handlers.
    ''' </summary>
    Private bNotInitialize, bCellChange, bImport, bReset, bToTextSub, bDataChanged, bErrorCaught As Boolean
    ''' <summary>
    ''' bSupportAdd is True while batSupportAdd reloads and reselects the lookup lists, which keeps
    ''' the city/state/country handlers from cascading. bDisconCompanyPerson blocks Add and blocks
    ''' re-enabling a discontinued customer.
    ''' </summary>
    Private bSupportAdd, bDisconCompanyPerson As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    ''' <summary>
    ''' Used only as the loop variables of sbrControlSetting and sbrScanControl.
    ''' </summary>
    Private ctlForm, ctlContainer As Windows.Forms.Control
    ''' <summary>
    ''' Settings and rights are read from this instance's members; FORM_OPEN_ARRAYLIST is reached
    ''' through the class name instead.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' It overwrites the form's Text, so the caption is replaced for as long as DESIGN is set;
    ''' callers run it after every change of state so the caption keeps up with the IDs.
    ''' </summary>
    Private Sub sbrVariable()
        '在狀態列顯示變數(只在Debug模式)
        If MDI.DESIGN Then
            Text = "FieID:" & fcbFieldName.SelectedValue _
                   & "  CusID:" & iCustomerID _
                   & "   CtyID:" & fcbCityName.SelectedValue _
                   & "   StaID:" & fcbStateName.SelectedValue _
                   & "   CouID:" & fcbCountryName.SelectedValue _
                   & "   ComID:" & iCompanyID _
                   & "   CmmID:" & iCommunicationID
        End If
    End Sub

    ''' <summary>
    ''' Must run before any database work because it copies the connection settings into both helper
    ''' objects; Load calls it first. The address-format list is loaded before MDI.FORMAT_ADDRESS is
    ''' applied as its default index.
    ''' </summary>
    Private Sub sbrApplyOption()
        '從mdiParent搬參數
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With
        With afbAddressFormat
            .LoadAddressFormat()
            .SelectedIndex = MDI.FORMAT_ADDRESS
        End With
    End Sub

    ''' <summary>
    ''' Loads every lookup list and sets up the grid. Load calls it after sbrApplyOption and before
    ''' the grid is filled by LoadCustomer.
    ''' </summary>
    Private Sub sbrApplyConfig()

        ' The in-charge button is shown only when the Contact2Lic entry is true, and it can be
        ' used only with a contact right of 3 or more.
        If CBool(MDI.CONFIG_HASHTABLE.Item("Contact2Lic")) Then
            btnIncharge.Visible = True
            If MDI.RIGHT_CONTACT >= 3 Then
                btnIncharge.Enabled = True
            Else
                btnIncharge.Enabled = False
            End If
        Else
            btnIncharge.Visible = False
        End If

        ' Only the Professional edition enables the currency box; any other edition leaves it as
        ' it was designed.
        If CStr(MDI.CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
            fcbCurrencyName.Enabled = True
        End If

        With fcbFieldName
            .DisplayField = FieldComboBox.eField.Field
            .LoadDataSet()
        End With

        With fcbCurrencyName
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
            ' MDI.CURRENCY_ID is the default currency, which batReset and sbrToText_CustomerGrid
            ' also fall back to when no customer is selected.
            .SelectedValue = MDI.CURRENCY_ID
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

        With dcbCustomerName
            .DisplayField = DistinctComboBox.eField.CompanyName
            .LoadDistinctData()
        End With

        With dcbCustomerBranch
            .DisplayField = DistinctComboBox.eField.CompanyBranch
            .LoadDistinctData()
        End With

        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        ' Only sets the style and the organization filter; the rows themselves are loaded later in
        ' Load.
        With grdCustomer
            .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
        End With

    End Sub

    ''' <summary>
    ''' Runs only when MDI.SHOW_TOOL_TIP is set.
    ''' </summary>
    Private Sub sbrControlSetting()
        '設定所有Form上物件，顯示tool tip
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Gives each control a tool tip looked up by form name and control name, then recurses into
    ''' its children. Array.IndexOf compares Type objects exactly, so a control whose type derives
    ''' from a listed container type is not descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlScan As Control = ctlAllControl
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlScan.Name)))
        If Array.IndexOf(clsMDI.ContainerType, ctlScan.GetType) >= 0 Then
            For Each ctlContainer In ctlScan.Controls
                sbrScanControl(ctlContainer)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The order matters: the connection settings, then the lists, tool tips, translation and grid
    ''' rows; only then is bNotInitialize raised so that the first row's transfer and sbrDataGuard
    ''' take effect, and every change event fired earlier is ignored.
    ''' </summary>
    Private Sub frmCustomerEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '從mdiParent搬參數
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        '翻譯表格所有物件
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
        '讀取資料
        grdCustomer.LoadCustomer()
        '設定初始值
        bNotInitialize = True
        sbrToText_CustomerGrid()
        bDataChanged = False
        '設定資料好壞、顯示變數
        sbrDataGuard()
        sbrVariable()
        '設定焦點
        dcbCustomerName.Focus()
    End Sub

    ''' <summary>
    ''' When there are unsaved edits, answering No cancels the close. Otherwise both branches run
    ''' the same cleanup: 除沒用通訊 with ePOP.ALL, and removing this form's name from the open-forms
    ''' list.
    ''' </summary>
    Private Sub frmCustomerEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#Region " grdCustomer "

    ''' <summary>
    ''' Acts only when the grid is not in the middle of loading and the form is initialized. It sets
    ''' bCellChange so the MouseUp that follows a drag onto another row does not transfer the row a
    ''' second time.
    ''' </summary>
    Private Sub grdCustomer_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomer.CurrentCellChanged
        '滑鼠不放手，連續輸入到另一行
        If grdCustomer.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_CustomerGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Covers clicks that did not change the current cell, so the editors are reloaded from the
    ''' clicked row; the flag is cleared after every MouseUp.
    ''' </summary>
    Private Sub grdCustomer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomer.MouseUp
        'CurrentCellChange有滑鼠不放手，連續輸入到另一行，所以不用MouseDown
        If Not bCellChange Then
            sbrToText_CustomerGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears a flag left by a keyboard cell change, so it cannot stop the next mouse click from
    ''' refreshing the editors.
    ''' </summary>
    Private Sub grdCustomer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomer.Leave
        bCellChange = False
    End Sub

#End Region

#Region " dcbCustomerName "

    ''' <summary>
    ''' Shared by the name and branch boxes. It acts only on user edits, which means both boxes must
    ''' report NotSystemChange and no fill flag may be set. When no customer is selected, it looks
    ''' the company up by name and branch. If it is found, the form fills from its company and
    ''' communication records, and iCustomerID takes the lookup for that company in this
    ''' organization; a positive result makes sbrDataGuard switch from Add to Correct. For example,
    ''' a match on an existing customer gives iCustomerID &gt; 0, so Add is disabled and Correct is
    ''' enabled.
    ''' </summary>
    Private Sub dcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbCustomerName.SelectedIndexChanged, dcbCustomerBranch.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbCustomerName.NotSystemChange And dcbCustomerBranch.NotSystemChange Then
            With clsEagle
                If iCustomerID <= 0 Then
                    '用入的CompanyName
                    iCompanyID = .取證(EagleClass.eTable.COMPANY, dcbCustomerName.Text, dcbCustomerBranch.Text, 0, 0, 0, 0, #1/1/2000#) '借用原來的TimeStamp判斷用不用class上的TimeStamp，免改Whole Class
                    ' A result of 0 or less leaves the other fields as typed, and Add will then
                    ' insert a new company.
                    If iCompanyID > 0 Then
                        iCustomerID = .取證_依證(EagleClass.eTable.CUSTOMER, iCompanyID, MDI.ORGANIZATION_ID, EagleClass.eGetInteger.CUSTOMER_ID)
                        .讀公司(iCompanyID)
                        fcbFieldName.SelectedValue = .piFieldID
                        txtCustomerCode.Text = .psCompanyCode
                        txtRegistrationNo.Text = .psRegistrationNo
                        txtCustomerNote.Text = .ptCompanyNote : tCompanyNote = .ptCompanyNote
                        chkDisconCustomer.Checked = .pbDisconCompany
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
                    End If
                End If
            End With
            ' Set whether or not a matching company was found, because the name or branch itself
            ' changed.
            bDataChanged = True '設定資料已改
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    
    ''' <summary>
    ''' Runs for an existing customer only. If an offer has already been started, the change is
    ''' refused and the grid's stored currency is put back. The revert is wrapped in bReset so that
    ''' this handler ignores its own assignment.
    ''' </summary>
    Private Sub fcbCurrencyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCurrencyName.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            With clsEagle
                If iCustomerID > 0 Then '不加不行，不知道為什麼下一行會變幾次
                    If .查已開始(EagleClass.eTable.CUSTOMER, iCustomerID, EagleClass.eStarted.OFFER) Then '查是否已經有Offer，有的話回復原來，不提供輸入新地址
                        MsgBox(.譯句子("Offer had created, changing currency will cause wrong price."), MsgBoxStyle.OkOnly, .譯句子("Change Currency"))
                        bReset = True : fcbCurrencyName.SelectedValue = grdCustomer.piCurrencyID : bReset = False
                    Else
                        bDataChanged = True '設定資料已改
                    End If
                End If
            End With
        End If
    End Sub

#End Region

#Region "Address"

    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
        ' Choosing a city selects that city's state. When the city has no state (lookup returns
        ' 0), the country is taken from the city instead. Neither step runs during batSupportAdd.
        If fcbCityName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            '選城市之後鎖定州 Lock 國家
            fcbStateName.SelectedValue = clsEagle.取城市之州證(fcbCityName.SelectedValue)
            If clsEagle.取城市之州證(fcbCityName.SelectedValue) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(fcbCityName.SelectedValue)
            End If
            '設定資料已改
            If Not bReset And Not bToTextSub Then bDataChanged = True
            sbrVariable()
        End If
    End Sub


    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
        '選州後只鎖定國家
        If fcbStateName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(fcbStateName.SelectedValue)
            '設定資料已改
            If Not bReset And Not bToTextSub Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
        '選國家
        If fcbCountryName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bReset And Not bSupportAdd Then
            Dim iAddressFormat As Integer = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, fcbCountryName.SelectedValue, 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If iAddressFormat >= 0 Then afbAddressFormat.SelectedIndex = iAddressFormat
            bDataChanged = True '設定資料已改
            sbrVariable()
        End If
    End Sub

#End Region

#Region "Setting"

    ''' <summary>
    ''' Shared by the three view radios. Both the radio being unchecked and the one being checked
    ''' raise the event, so only the one that became checked records its name and reloads the grid.
    ''' </summary>
    Private Sub radCustomerView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radParticular.CheckedChanged, radLocation.CheckedChanged, radContact.CheckedChanged
        If bNotInitialize Then
            If CType(sender, RadioButton).Checked Then
                sRadioButton = CType(sender, RadioButton).Name
                batShowColumn_Translate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' For an existing customer only. Discontinuing is refused while the customer is still active
    ''' (查仍活躍), and re-enabling is refused when the company or person is discontinued. Each refusal
    ''' restores the box under bReset so that the restore is not taken as an edit.
    ''' </summary>
    Private Sub chkDisconCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconCustomer.CheckedChanged
        '不是Agent，不能幹Customer
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            With clsEagle
                If iCustomerID > 0 Then '不加不行，不知道為什麼下一行會變幾次
                    If chkDisconCustomer.Checked Then
                        If .查仍活躍(EagleClass.eTable.CUSTOMER, iCustomerID) Then
                            MsgBox("'" & grdCustomer.psCompanyName & (" (" & grdCustomer.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Customer"))
                            bReset = True : chkDisconCustomer.Checked = False : bReset = False
                        Else
                            bDataChanged = True '設定資料已改
                        End If
                    Else
                        '如果有DisconPerson，不能幹回來
                        If bDisconCompanyPerson Then
                            MsgBox("'" & grdCustomer.psCompanyName & (" (" & grdCustomer.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' was discontinued, recontinue Customer is not allow."), MsgBoxStyle.OkOnly, .譯句子("Recontinue Customer"))
                            bReset = True : chkDisconCustomer.Checked = True : bReset = False
                        Else
                            bDataChanged = True '設定資料已改
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        '轉到對面的Web Brower
        Try
            ' The address is built from the MDI domain, product ID and version; if the browser
            ' fails to start, the same address is shown for the user to open manually.
            System.Diagnostics.Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=155#Company_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=155#Company_Editor' with other browser")
        End Try
    End Sub

#End Region

#Region "Text Changed"

    ''' <summary>
    ''' These are the fields that fxDataError inspects, so the buttons are re-evaluated on every
    ''' keystroke. This handler does not test bImport, unlike the two below, so text filled by an
    ''' import marks the form as changed.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlace.TextChanged, txtEmail.TextChanged, txtWebSite.TextChanged, dcbCustomerName.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Only marks the form as changed. The city/state/country SelectedIndexChanged events are left
    ''' out because their own handlers cascade into each other.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldName.TextChanged, fcbFieldName.SelectedIndexChanged, fcbCityName.TextChanged, fcbStateName.TextChanged, fcbCountryName.TextChanged, dcbCustomerBranch.TextChanged
        '有關連所以排除ItemChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Text fields that do not affect fxDataError only mark the form as changed.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerCode.TextChanged, txtRegistrationNo.TextChanged, txtCustomerNote.TextChanged, txtPostalCode.TextChanged, txtPhoneNo.TextChanged, txtFaxNo.TextChanged, txtHandphone.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

#End Region

#Region " Menu "

    ''' <summary>
    ''' An empty rsNewText means the dialog was left without a change. After relabelling, clsEagle's
    ''' translation set is reassigned, and a reverse change reloads the grid so that its column
    ''' captions are translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim f As New frmChangeLabel
        With f
            .rfrmScannedForm = Me
            .ShowDialog()
            '有按才執行
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse Then batShowColumn_Translate()
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Shows the form's help text. When a customer is selected, it also shows the four checks that
    ''' block actions elsewhere: used (Delete), discontinued (Add and re-enable), active
    ''' (discontinue) and offer started (currency change).
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim f As New frmHelp
        With f
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            If iCustomerID > 0 Then
                ' The name with branch is shown only when the branch is not empty.
                .pnlName.Text = CStr(IIf(grdCustomer.psCompanyBranch = "", grdCustomer.psCompanyName, grdCustomer.psCompanyNameBranch))
                If clsEagle.查已使用(EagleClass.eTable.CUSTOMER, iCustomerID) Then .pnlStatus1.Text = clsEagle.譯句子("Customer used") Else .pnlStatus1.Text = clsEagle.譯句子("Customer never use")
                .pnlStatus1.ToolTipText = clsEagle.譯句子("Can't Delete if used")
                If bDisconCompanyPerson Then .pnlStatus2.Text = clsEagle.譯句子("Company Discontinued") Else .pnlStatus2.Text = clsEagle.譯句子("Still continue")
                .pnlStatus2.ToolTipText = clsEagle.譯句子("Can't Add if selected / Imported Company was Discontinued")
                If clsEagle.查仍活躍(EagleClass.eTable.CUSTOMER, iCustomerID) Then .pnlStatus3.Text = clsEagle.譯句子("Customer active") Else .pnlStatus3.Text = clsEagle.譯句子("Customer inactive")
                .pnlStatus3.ToolTipText = clsEagle.譯句子("Can't Discontinued if active")
                If clsEagle.查已開始(EagleClass.eTable.CUSTOMER, iCustomerID, EagleClass.eStarted.OFFER) Then .pnlStatus4.Text = clsEagle.譯句子("Offer issued") Else .pnlStatus4.Text = clsEagle.譯句子("Offer never issue")
                .pnlStatus4.ToolTipText = clsEagle.譯句子("Can't change Currency if Offer issued")
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region " Sub-Routine : Text Operation "

    ''' <summary>
    ''' Clears the editors for a new entry. Because bReset is raised for the whole run, the change
    ''' handlers ignore the clearing. The IDs go to 0, so the next sbrDataGuard enables Add, and the
    ''' dirty flag is cleared last. The grid selection is not touched.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iCustomerID = 0 : iCommunicationID = 0 : iCompanyID = 0
        txtCustomerCode.ResetText()
        dcbCustomerName.ResetBox()
        dcbCustomerBranch.ResetBox()
        txtRegistrationNo.ResetText()
        txtCustomerNote.ResetText()
        With chkDisconCustomer
            .Enabled = True
            .Checked = False
        End With
        fcbFieldName.ResetBox()
        '忽略Agent customer，用mdiParent之CurrencyID
        fcbCurrencyName.SelectedValue = MDI.CURRENCY_ID
        fcbPaymentMode.SelectedValue = 0
        tCompanyNote = "" : txtPlace.ResetText() : txtPostalCode.ResetText() : tMailAddress = ""
        afbAddressFormat.SelectedIndex = MDI.FORMAT_ADDRESS
        fcbCityName.ResetBox()
        fcbStateName.ResetBox()
        fcbCountryName.ResetBox()
        txtPhoneNo.ResetText() : txtFaxNo.ResetText() : txtEmail.ResetText() : txtHandphone.ResetText() : txtWebSite.ResetText()
        bDisconCompanyPerson = False
        'Audit
        '成功完成，設定為沒有改變資料
        bDataChanged = False : bReset = False
    End Sub

    Private Sub batShowColumn_Translate()
        With grdCustomer
            ' A name that matches none of the cases leaves the current column style in place.
            Select Case sRadioButton
                Case "radParticular" : .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
                Case "radLocation" : .ShowColumn = CustomerGrid.eGridStyle.Location_Auto
                Case "radContact" : .ShowColumn = CustomerGrid.eGridStyle.Contact_Auto
            End Select
            .LoadCustomer()
            ' Back on the row it stood on, the fields keep what was typed (after a reload Mono raises CurrentCellChanged even then).
            bNotInitialize = .RowIndex >= .RowCount
            If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            bNotInitialize = True
        End With
        ' Run again because the reload rebuilds the grid's columns.
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
    End Sub

    ''' <summary>
    ''' Writes the typed field, country, state and city names through the matching 增 call, in that
    ''' order, then inserts or updates the communication record. A list is reloaded only when
    ''' pbSuccess is set, and each box then selects the ID left in the matching pi property. An
    ''' exception stops the remaining steps; sSupportName tells the user which step failed, and
    ''' bErrorCaught tells the caller.
    ''' </summary>
    Private Sub batSupportAdd()
        '拾上下加文字就算了
        bErrorCaught = False : bSupportAdd = True
        Try
            With fcbFieldName
                sSupportName = "Field"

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

            ' The mail-address text is composed from the typed parts in the selected address
            ' format, with MDI.COMMA as separator, and is stored with the communication record.
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, afbAddressFormat.SelectedIndex, MDI.COMMA)
            sSupportName = "Communication"
            ' No communication ID yet (new entry or person import) means insert and keep the new
            ' ID; otherwise the existing record is updated in place.
            If iCommunicationID <= 0 Then
                clsEagle.增通訊(txtPlace.Text, txtPostalCode.Text, fcbCityName.SelectedValue, fcbStateName.SelectedValue, fcbCountryName.SelectedValue, txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
                iCommunicationID = clsEagle.piCommunicationID
            Else
                clsEagle.改通訊(iCommunicationID, txtPlace.Text, txtPostalCode.Text, fcbCityName.SelectedValue, fcbStateName.SelectedValue, fcbCountryName.SelectedValue, txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
            End If
        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
            bErrorCaught = True
        End Try
        ' Cleared after the Try as well, so a failed step does not leave the address handlers
        ' switched off.
        bSupportAdd = False
    End Sub

#End Region

#Region " Button "

    ''' <summary>
    ''' Clears the form for a new customer; btnImport_Click also uses this, through PerformClick,
    ''' before it fills in imported data.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbCustomerName.Focus()
    End Sub

    ''' <summary>
    ''' Refused outright for a discontinued company or person. Otherwise it runs the lookup and
    ''' communication step, then inserts or updates the company, then inserts the customer. Each
    ''' stage runs only if no earlier stage set bErrorCaught.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim iPriorCompanyID As Integer = iCompanyID ' put back if the Add is refused: 增公司 hands back an existing company's ID
        With clsEagle
            If Not bDisconCompanyPerson Then
                batSupportAdd()
                '拾上下加文字成功後
                If Not bErrorCaught Then
                    ' No company ID (typed from scratch or a person import) inserts a new company,
                    ' carrying txtCustomerNote as its note. An ID found by name or by a company
                    ' import updates that company and keeps tCompanyNote, so the company note is
                    ' not replaced by the customer note.
                    If iCompanyID <= 0 Then
                        Try
                            sSupportName = "Company"
                            clsEagle.增公司(iCommunicationID, fcbFieldName.SelectedValue, txtCustomerCode.Text, dcbCustomerName.Text, dcbCustomerBranch.Text, txtRegistrationNo.Text, txtCustomerNote.Text, chkDisconCustomer.Checked, EagleClass.ePOP.SYSTEM)
                            iCompanyID = clsEagle.piCompanyID
                        Catch ex As Exception
                            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                            bErrorCaught = True
                        End Try
                    Else
                        '如果CompanyID代表可能是選過的，所以改，掃l如果Update，如果Insert那麼其實還是掃
                        Try
                            sSupportName = "Company"
                            clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, fcbFieldName.SelectedValue, txtCustomerCode.Text, dcbCustomerName.Text, dcbCustomerBranch.Text, txtRegistrationNo.Text, tCompanyNote, chkDisconCustomer.Checked, EagleClass.ePOP.SYSTEM)
                        Catch ex As Exception
                            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                            bErrorCaught = True
                        End Try
                    End If
                End If
                If Not bErrorCaught Then
                    clsEagle.增客戶(iCompanyID, fcbCurrencyName.SelectedValue, MDI.ORGANIZATION_ID, fcbPaymentMode.SelectedValue, txtCustomerNote.Text, chkDisconCustomer.Checked, EagleClass.ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        ' A distinct list is reloaded only when the saved name or branch is not in
                        ' it yet.
                        If Not dcbCustomerName.Items.Contains(dcbCustomerName.Text) Then dcbCustomerName.LoadDistinctData()
                        If Not dcbCustomerBranch.Items.Contains(dcbCustomerBranch.Text) Then dcbCustomerBranch.LoadDistinctData()
                        With grdCustomer
                            '如果是選好的，那麼不知道是CompanyID還是AgentID，幹脆掃瞄，慢點吧
                            .LoadCustomer()
                            If .VisibleRowCount > 0 Then
                                ' After the reload the grid's last row is selected, and then the
                                ' form is cleared for the next entry.
                                .CurrentRowIndex = .RowCount - 1
                            End If
                        End With
                        batReset()
                        sbrDataGuard()
                        sbrVariable()
                        dcbCustomerName.Focus()
                    Else : iCompanyID = iPriorCompanyID
                    End If
                Else
                    ' Reached when the support step or the company step failed; the customer row
                    ' is not written.
                    MsgBox(.譯句子("Error during writing to database, new Customer adding aborted!"))
                End If
            Else
                MsgBox("'" & dcbCustomerName.Text & (" (" & dcbCustomerBranch.Text & ")").Replace(" ()", "") & .譯句子("' is discontinued. Add is not allow."), MsgBoxStyle.OkOnly, .譯句子("Add Customer"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses the same support step as Add, then updates the company and then the whole customer row
    ''' for iCustomerID; each stage is skipped once bErrorCaught is set.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If Not bErrorCaught Then
            Try
                sSupportName = "Company"
                clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, fcbFieldName.SelectedValue, txtCustomerCode.Text, dcbCustomerName.Text, dcbCustomerBranch.Text, txtRegistrationNo.Text, tCompanyNote, chkDisconCustomer.Checked, EagleClass.ePOP.SYSTEM)
            Catch ex As Exception
                MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                bErrorCaught = True
            End Try
        End If
        If Not bErrorCaught Then
            '真正正確化後
            clsEagle.改客戶(EagleClass.eUpdate.All, iCustomerID, iCompanyID, fcbCurrencyName.SelectedValue, MDI.ORGANIZATION_ID, fcbPaymentMode.SelectedValue, txtCustomerNote.Text, chkDisconCustomer.Checked, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                If Not dcbCustomerName.Items.Contains(dcbCustomerName.Text) Then dcbCustomerName.LoadDistinctData()
                If Not dcbCustomerBranch.Items.Contains(dcbCustomerBranch.Text) Then dcbCustomerBranch.LoadDistinctData()
                With grdCustomer
                    .LoadCustomer()
                    If .VisibleRowCount > 0 Then
                        '修正把CurrentRowIndex超出的拉正
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
                End With
                sbrToText_CustomerGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdCustomer.Focus()
            End If
        Else
            ' Shown when the support step or the company update failed; the customer row is left
            ' as it was.
            MsgBox(clsEagle.譯句子("Error during writing to database, Customer correction aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' Deletion is offered only when 查已使用 reports the customer unused elsewhere, and it needs an
    ''' OK. On success the grid reloads and whatever row it now points to is moved into the editors.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If Not .查已使用(EagleClass.eTable.CUSTOMER, iCustomerID) Then
                mbrOkCancel = MsgBox("'" & grdCustomer.psCompanyName & (" (" & grdCustomer.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Customer"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪客戶(iCustomerID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        grdCustomer.LoadCustomer()
                        sbrToText_CustomerGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdCustomer.Focus()
                    End If
                End If
            Else
                MsgBox("'" & grdCustomer.psCompanyName & (" (" & grdCustomer.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Customer"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Goes through the Closing handler, so the unsaved-change prompt still applies.
        Close()
    End Sub

    ''' <summary>
    ''' Opens the shared editor on the selected city. If the dialog reports a change, the list
    ''' reloads and the saved ID is selected again; the state, country and field buttons below
    ''' follow the same pattern.
    ''' </summary>
    Private Sub btnEditCityName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCityName.Click
        iLastCityID = fcbCityName.SelectedValue
        Dim fEditor As New frmCommonEditor
        With fEditor
            .Icon = Me.Icon
            .riIdentity = fcbCityName.SelectedValue
            .rsFormText = clsEagle.譯句子("City Editor ")
            .rsColumnName = clsEagle.譯句子("City")
            .EditColumn = frmCommonEditor.eColumnName.CityName
            .ShowDialog()
        End With
        If fEditor.rbChanged Then
            fcbCityName.LoadDataSet()
            fcbCityName.SelectedValue = iLastCityID
        End If
        fEditor.Dispose()
    End Sub

    ''' <summary>
    ''' Same reload-and-reselect pattern, for states.
    ''' </summary>
    Private Sub btnEditStateName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditStateName.Click
        iLastStateID = fcbStateName.SelectedValue
        Dim fEditor As New frmCommonEditor
        With fEditor
            .Icon = Me.Icon
            .riIdentity = fcbStateName.SelectedValue
            .rsFormText = clsEagle.譯句子("State Editor ")
            .rsColumnName = clsEagle.譯句子("State")
            .EditColumn = frmCommonEditor.eColumnName.StateName
            .ShowDialog()
        End With
        If fEditor.rbChanged Then
            fcbStateName.LoadDataSet()
            fcbStateName.SelectedValue = iLastStateID
        End If
        fEditor.Dispose()
    End Sub

    ''' <summary>
    ''' Same reload-and-reselect pattern, for countries.
    ''' </summary>
    Private Sub btnEditCountryName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click
        iLastCountryID = fcbCountryName.SelectedValue
        Dim fEditor As New frmCommonEditor
        With fEditor
            .Icon = Me.Icon
            .riIdentity = fcbCountryName.SelectedValue
            .rsFormText = clsEagle.譯句子("Country Editor ")
            .rsColumnName = clsEagle.譯句子("Country")
            .EditColumn = frmCommonEditor.eColumnName.CountryName
            .ShowDialog()
        End With
        If fEditor.rbChanged Then
            fcbCountryName.LoadDataSet()
            fcbCountryName.SelectedValue = iLastCountryID
        End If
        fEditor.Dispose()
    End Sub

    ''' <summary>
    ''' Same reload-and-reselect pattern, for fields.
    ''' </summary>
    Private Sub btnEditFieldName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFieldName.Click
        iLastFieldID = fcbFieldName.SelectedValue
        Dim fEditor As New frmCommonEditor
        With fEditor
            .Icon = Me.Icon
            .riIdentity = fcbFieldName.SelectedValue
            .rsFormText = clsEagle.譯句子("Field Editor ")
            .rsColumnName = clsEagle.譯句子("Field")
            .EditColumn = frmCommonEditor.eColumnName.FieldName
            .ShowDialog()
        End With
        If fEditor.rbChanged Then
            fcbFieldName.LoadDataSet()
            fcbFieldName.SelectedValue = iLastFieldID
        End If
        fEditor.Dispose()
    End Sub

    ''' <summary>
    ''' bImport stays raised for the whole dialog. A riMasterID of -1 means nothing was chosen.
    ''' Otherwise the form is cleared first and then filled from the chosen person or company, ready
    ''' for Add.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        bImport = True
        Dim fMC As New frmMasterImporter
        With fMC
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Import To Customer")
            .ShowDialog()
            If .riMasterID <> -1 Then
                btnNext.PerformClick()
                sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
            End If
            .Dispose()
        End With
        bImport = False
        sbrDataGuard()
        sbrVariable()
        btnAdd.Focus()
    End Sub

    ''' <summary>
    ''' Passes the current company and communication IDs to the in-charge dialog, and afterwards
    ''' moves the current grid row back into the editors and re-evaluates the buttons.
    ''' </summary>
    Private Sub btnIncharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncharge.Click
        Dim fIncharge As New frmIncharge
        With fIncharge
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Customer In Charge")
            .riCompanyID = iCompanyID
            .riCompanyCmmID = iCommunicationID
            .pnlName.Text = clsEagle.譯句子("Customer : ") & grdCustomer.psCompanyName
            .pnlBranch.Text = clsEagle.譯句子("Branch / Division : ") & grdCustomer.psCompanyBranch
            .ShowDialog()
            .Dispose()
        End With
        sbrToText_CustomerGrid()
        sbrDataGuard()
        sbrVariable()
    End Sub

#End Region

#Region "Sub-Routine : Text Sub"

    ''' <summary>
    ''' Copies the grid's current row into the editors while bToTextSub stops the change handlers
    ''' from reacting, and then clears the dirty flag. TransferToVariable has to run first because
    ''' every value below is read from the properties it fills.
    ''' </summary>
    Private Sub sbrToText_CustomerGrid()
        bToTextSub = True
        With grdCustomer
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Customer: ") & .psCompanyName & (" (" & .psCompanyBranch & ")").Replace(" ()", "")
            '公司
            iCustomerID = .piCustomerID : iCompanyID = .piCompanyID : iCommunicationID = .piCommunicationID
            txtCustomerCode.Text = .psCompanyCode
            '有選到Customer，秀出公司資料
            If iCustomerID > 0 Then
                fcbFieldName.SelectedValue = .piFieldID
                dcbCustomerName.Text = .psCompanyName
                dcbCustomerBranch.Text = .psCompanyBranch
                fcbCurrencyName.SelectedValue = .piCurrencyID
                fcbPaymentMode.SelectedValue = .piPaymentID
            Else
                fcbFieldName.ResetBox()
                dcbCustomerName.ResetBox()
                dcbCustomerBranch.ResetBox()
                fcbCurrencyName.SelectedValue = MDI.CURRENCY_ID
                fcbPaymentMode.SelectedValue = 0
            End If
            ' tCompanyNote gets the company's note, while txtCustomerNote shows the customer's own
            ' note.
            txtRegistrationNo.Text = .psRegistrationNo : tCompanyNote = .ptCompanyNote
            bDisconCompanyPerson = .pbDisconCompany '看看Company或是Person有Discon
            chkDisconCustomer.Checked = .pbDisconCustomer
            txtCustomerNote.Text = .ptCustomerNote
            '有選到Customer，秀出通訊資料
            '打字 電話 傳真 郵箱 地址
            txtPlace.Text = .ptPlace : txtPostalCode.Text = .psPostalCode : tMailAddress = .ptMailAddress
            '有選到Customer，秀出通訊資料
            If iCustomerID > 0 Then
                afbAddressFormat.SelectedIndex = .piAddressFormat
            Else
                afbAddressFormat.SelectedIndex = MDI.FORMAT_ADDRESS
            End If
            fcbCityName.SelectedValue = .piCityID
            fcbStateName.SelectedValue = .piStateID
            fcbCountryName.SelectedValue = .piCountryID
            txtPhoneNo.Text = .psPhoneNo : txtFaxNo.Text = .psFaxNo : txtEmail.Text = .psEmail : txtHandphone.Text = .psHandPhone : txtWebSite.Text = .psWebSite
        End With
        'Audit
        bDataChanged = False : bToTextSub = False
    End Sub

    ''' <summary>
    ''' Fills the editors from an imported person or company and sets the IDs that decide what Add
    ''' will do. A person import sets iCompanyID to 0, so Add creates a new company named after the
    ''' person. A company import of ID 7 sets iCompanyID to 7, so Add updates company 7 instead.
    ''' Both set iCommunicationID, so batSupportAdd updates the imported communication record rather
    ''' than inserting one.
    ''' </summary>
    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)
        With clsEagle
            If _IsIndividual Then
                '是Person，Inport比較多一些
                .讀人物(_MasterID)
                iCompanyID = 0
                fcbFieldName.SelectedValue = 0
                '證
                txtCustomerCode.Text = .psGivenName
                dcbCustomerName.Text = .psFullName
                dcbCustomerBranch.ResetText()
                txtRegistrationNo.Text = .psIdentityNo
                txtCustomerNote.Text = .ptPersonNote
                bDisconCompanyPerson = .pbDisconPerson
            Else
                '是Company 
                .讀公司(_MasterID)
                iCompanyID = _MasterID
                fcbFieldName.SelectedValue = .piFieldID
                txtCustomerCode.Text = .psCompanyCode
                dcbCustomerName.Text = .psCompanyName
                dcbCustomerBranch.Text = .psCompanyBranch
                txtRegistrationNo.Text = .psRegistrationNo
                txtCustomerNote.Text = .ptCompanyNote : tCompanyNote = .ptCompanyNote
                bDisconCompanyPerson = .pbDisconCompany
            End If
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

#End Region

#Region " Function "

    ''' <summary>
    ''' True when the name is blank, or when place, website and email are all blank after trimming.
    ''' A name with only an email filled in passes, and a name with only a phone number fails.
    ''' </summary>
    Private Function fxDataError() As Boolean
        '檢查資料是否齊全，有東西，排除Fax、PostalCode、TelNo、FaxNo、MailAddress(不完全地址字串)、ComID、CustID
        If dcbCustomerName.IsBlank Or (Trim(txtPlace.Text) = "" And Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "") Then
            '是blank的話，不能入
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Does nothing while rows are being transferred, during a reset or before Load finishes, so
    ''' the buttons keep their state. A new entry may use only Add, and a selected customer only
    ''' Correct and Delete.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If iCustomerID <= 0 Then
                btnIncharge.Enabled = False
                If fxDataError() Then btnAdd.Enabled = False Else btnAdd.Enabled = True
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                ' Only turns the in-charge button on; below rights level 3 it keeps whatever
                ' sbrApplyConfig gave it.
                If MDI.RIGHT_CONTACT >= 3 Then btnIncharge.Enabled = True
                btnAdd.Enabled = False
                If fxDataError() Then btnCorrect.Enabled = False Else btnCorrect.Enabled = True
                btnDelete.Enabled = True
            End If
        End If
    End Sub

#End Region

End Class
