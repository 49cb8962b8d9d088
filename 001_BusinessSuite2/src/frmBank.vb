Imports RalleTro
Imports NebulaClassLibrary

Public Class frmBank

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Variable"

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' A value of zero or less means no saved bank is shown.
    ''' </summary>
    Private iBankID As Integer                                                  'Variable to store the Bank ID for new record creation or update
    Private iLastCountryID, iLastStateID, iLastCityID, iLastFieldID As Integer  'Variable to store the ID of changed Country Name, State Name and City Name
    Private iCompanyID, iCommunicationID As Integer                             'Variable to store the CompanyID and CommunicationID to create or update
    Private sRadioButton, tMailAddress As String
    Private sSupportName As String      'Variable to store Name for error reporting use
    Private tCompanyNote As String
    ''' <summary>
    ''' bReset, bImport and bToTextSub mark code that is filling controls. bNotInitialize becomes
    ''' True only when load has finished.
    ''' </summary>
    Private bNotInitialize, bCellChange, bImport, bReset, bToTextSub As Boolean
    Private bDataChanged As Boolean     'Variable to control the change of data to avoid discard new data
    Private bErrorCaught As Boolean     'Is data writing to database support error was caught ?
    Private bSupportAdd As Boolean      'Is process of add support is currently processing ?
    Private bDisconCompanyPerson As Boolean   'Is the Company / Person was disco ?
    Private mbrOkCancel, mbrYesNo As MsgBoxResult       'Variable to store the msgbox answer

    Private ctlForm, ctlContainer As Control    'Control object for "sbrControlSetting" subroutine
    Private MDI As New mdiBusinessSuite2        'Name space of Main MDI form

#End Region

#Region " Private Subroutine "

    'Name    : sbrVariable
    'Usage   : Show the variable
    Private Sub sbrVariable()
        ' In design mode the title shows the current IDs for checking.
        If mdiBusinessSuite2.DESIGN Then
            Text = "BnkID: " & iBankID & "   ComID:" & iCompanyID & "   CmmID:" & iCommunicationID
        End If
    End Sub

    'Name    : sbrApplyOption
    'Usage   : Apply option from mdiBusinessSuite2 to this form
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        With afbAddressFormat
            .LoadAddressFormat()
            .SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        End With
    End Sub

    'Name    : sbrApplyConfig
    'Usage   : Apply option configuration from mdiBusinessSuite2 to this form
    Private Sub sbrApplyConfig()
        If CBool(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Contact2Lic")) Then
            btnIncharge.Visible() = True
            ' In Charge needs a contact right of 3 or above.
            If mdiBusinessSuite2.RIGHT_CONTACT >= 3 Then btnIncharge.Enabled = True Else btnIncharge.Enabled = False
        Else
            btnIncharge.Visible = False        'You MUST have a Contact2 License to change Contact after Company entry
        End If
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
        With dcbBankName
            .DisplayField = DistinctComboBox.eField.CompanyName
            .LoadDistinctData()
        End With
        With dcbBankBranch
            .DisplayField = DistinctComboBox.eField.CompanyBranch
            .LoadDistinctData()
        End With
        With grdBank
            .ShowColumn = BankGrid.eGridStyle.Particular_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = BankGrid.eGridStyle.Particular_Auto
        End With
    End Sub

    'Name    : sbrControlSetting
    'Usage   : Add tooltip for each control
    Private Sub sbrControlSetting()
        For Each ctlForm In MyBase.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    'Name    : sbrScanControl
    'Usage   : Control Scanner for Container-Type Control
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))
            ' The scan recurses only into controls whose type is listed in clsMDI.ContainerType.
            ' Controls inside any other container get no tip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

#Region " Form Handling "

    'Name    : frmBank_Lite_Load
    'Usage   : First action when form load
    Private Sub frmBank_Lite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        grdBank.LoadBank()
        ' Every change handler and sbrDataGuard stay idle until this is set. It is set only after
        ' options, config and the grid are loaded.
        bNotInitialize = True
        sbrToText_BankGrid()
        ' Whatever was flagged while the first row loaded is discarded.
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        dcbBankName.Focus()
    End Sub

    'Name    : frmBank_Closing
    'Usage   : Bomb out the ABORT letter
    Private Sub frmBank_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The question is asked only when unsaved changes exist. No cancels the close.
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                ' On every close that goes ahead, this call runs and the form's name leaves
                ' FORM_OPEN_ARRAYLIST.
                clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#End Region

#Region " Control Handling "

    'Name    : grdBank_CurrentCellChanged
    'Usage   : Transfer data to text box
    Private Sub grdBank_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBank.CurrentCellChanged
        ' Cell changes raised while the grid loads, or before form load finishes, are ignored.
        ' bCellChange stops the MouseUp of the same click from loading the row a second time.
        If grdBank.NotLoadDataSet = True And bNotInitialize = True Then
            bCellChange = True
            sbrToText_BankGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    'Name    : grdBank_MouseUp
    'Usage   : Whenever Mouse Click drop down the grid, triggered this event, check if Cell Change, if no, proceed with updates
    Private Sub grdBank_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdBank.MouseUp
        ' A click that did not move the cell reloads the current row, which discards edits not yet
        ' saved.
        If Not bCellChange Then
            sbrToText_BankGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        ' Cleared after each click, so the next click is judged on its own.
        bCellChange = False
    End Sub

    'Name    : grdBank_Leave
    'Usage   : Event triggered when leaving the grid area
    Private Sub grdBank_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBank.Leave
        ' Cleared on leaving the grid, so a cell change left pending here cannot suppress the next
        ' MouseUp.
        bCellChange = False
    End Sub

    'Name    : dcbBank_SelectedIndexChanged
    'Usage   : Variable change according to Bank selection
    Private Sub dcbBank_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbBankName.SelectedIndexChanged, dcbBankBranch.SelectedIndexChanged
        ' This runs only for edits typed by the user. The reset, import and grid-transfer flags
        ' and both NotSystemChange checks keep it silent while code fills the boxes.
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbBankName.NotSystemChange And dcbBankBranch.NotSystemChange Then
            With clsEagle
                ' Linking by name happens only for a new entry. Once a saved bank is shown,
                ' changing its name or branch does not relink it to another company.
                If iBankID <= 0 Then
                    iCompanyID = .取證(EagleClass.eTable.COMPANY, dcbBankName.Text, dcbBankBranch.Text)
                    ' A value of zero or less means no company has this name and branch, so the
                    ' typed values are kept and Add creates a new company.
                    If iCompanyID > 0 Then
                        iBankID = .取證_依證(EagleClass.eTable.BANK, iCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.BANK_ID)
                        .讀公司(iCompanyID)
                        fcbFieldName.SelectedValue = .piFieldID
                        txtBankCode.Text = .psCompanyCode
                        txtRegistrationNo.Text = .psRegistrationNo
                        txtBankNote.Text = .ptCompanyNote
                        tCompanyNote = .ptCompanyNote
                        bDisconCompanyPerson = .pbDisconCompany
                        chkDisconBank.Checked = .pbDisconCompany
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
            ' This is set even when no company matched, because the typed name itself is a change.
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    'Name    : fcbCityName_SelectedIndexChanged
    'Usage   : Make the variable changed with the change of Selection
    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
        If fcbCityName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            ' Choosing a city also selects its state.
            fcbStateName.SelectedValue = clsEagle.取城市之州證(CInt(fcbCityName.SelectedValue))
            ' When the city has no state (0), its country is looked up from the city directly.
            If (clsEagle.取城市之州證(CInt(fcbCityName.SelectedValue))) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(CInt(fcbCityName.SelectedValue))
            End If
            If Not bReset And Not bToTextSub Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    'Name    : fcbStateName_SelectedIndexChanged
    'Usage   : Make the variable changed with the change of Selection
    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
        If fcbStateName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(CInt(fcbStateName.SelectedValue))
            If Not bReset And Not bToTextSub Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    'Name    : fcbCountryName_SelectedIndexChanged
    'Usage   : Make the variable changed with the change of Selection
    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
        Dim iAddressFormat As Integer
        If fcbCountryName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bReset And Not bSupportAdd Then
            ' A negative result means no address format is stored for the country, so the current
            ' format is kept.
            iAddressFormat = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, CInt(fcbCountryName.SelectedValue), 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If iAddressFormat >= 0 Then afbAddressFormat.SelectedIndex = iAddressFormat
            bDataChanged = True
            sbrVariable()
        End If
    End Sub

    'Name    : radBankView_CheckedChanged
    'Usage   : Variable change to display particular column
    Private Sub radBankView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLocation.CheckedChanged, radContact.CheckedChanged, radParticular.CheckedChanged
        If bNotInitialize = True Then
            ' CheckedChanged fires for the button being cleared and for the one being checked.
            ' Only the checked one acts, so the grid reloads once per switch.
            If CType(sender, RadioButton).Checked = True Then
                sRadioButton = CType(sender, RadioButton).Name
                batShowColumn_Translate()
            End If
        End If
    End Sub

    'Name    : chkDisconBank_CheckedChanged
    'Usage   : 1) Alert the Discontinuation of BankGrid
    '          2) Ask does psCompanyID still active, if yes, alert for checking the discontinuation and call sbrDataGuard. If no, data may changed.
    Private Sub chkDisconBank_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconBank.CheckedChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            With clsEagle
                If iBankID > 0 Then
                    If chkDisconBank.Checked Then
                        ' A bank that is still active cannot be discontinued, so the tick is taken
                        ' back.
                        If .查仍活躍(EagleClass.eTable.BANK, iBankID) Then
                            MsgBox("'" & grdBank.psCompanyName & (" (" & grdBank.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Bank"))
                            ' bReset is raised around this uncheck because setting Checked raises
                            ' CheckedChanged again. The guard above then skips that nested call,
                            ' so it neither loops nor marks the data as changed.
                            bReset = True
                            chkDisconBank.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    Else
                        ' A bank whose company or person is discontinued cannot be continued
                        ' again, so the tick is put back.
                        If bDisconCompanyPerson Then
                            MsgBox("'" & grdBank.psCompanyName & (" (" & grdBank.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' was discontinued, recontinue Bank is not allow."), MsgBoxStyle.OkOnly, .譯句子("Recontinue Bank"))
                            ' bReset is raised around this recheck for the same reason: the nested
                            ' CheckedChanged is ignored by the guard above.
                            bReset = True
                            chkDisconBank.Checked = True
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    'Name    : lnkTutorial_LinkClicked
    'Usage   : Launch Web Browser
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=155#Company_Editor")
        Catch ex As Exception
            ' When the browser cannot start, the same address is shown so it can be opened by
            ' hand.
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=155#Company_Editor' with other browser")
        End Try
    End Sub

    'Name    : Mandate_TextChanged
    'Usage   : Change Form variable
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dcbBankName.TextChanged, txtEmail.TextChanged, txtPlace.TextChanged, txtWebSite.TextChanged
        ' These fields feed fxDataError, so the buttons are rechecked as well as the change
        ' flagged.
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbBankName.NotResetBox Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    'Name    : GeneralComboBox_Changed
    'Usage   : Change Form variable
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles fcbCityName.TextChanged, fcbStateName.TextChanged, fcbCountryName.TextChanged, dcbBankBranch.TextChanged, fcbFieldName.TextChanged, fcbFieldName.SelectedIndexChanged
        ' Changes to these boxes only flag the data as changed. They do not affect fxDataError.
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And fcbFieldName.NotSystemChange And dcbBankBranch.NotSystemChange Then
            bDataChanged = True
        End If
    End Sub

    'Name    : GeneralText_Changed
    'Usage   : Change Form variable
    Private Sub GeneralText_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBankCode.TextChanged, txtBankNote.TextChanged, txtPostalCode.TextChanged, txtRegistrationNo.TextChanged, txtPhoneNo.TextChanged, txtHandphone.TextChanged, txtFaxNo.TextChanged
        ' Changes to these text boxes only flag the data as changed.
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

    'Name    : cmnChangeLabel_Click
    'Usage   : Launch Change Label form and retrieve new caption
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim Change As New frmChangeLabel
        With Change
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty new text means the dialog made no change.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                ' A reversed change also rebuilds the grid columns, so their headers follow the
                ' new labels.
                If .rbReverse Then batShowColumn_Translate()
            End If
            .Dispose()
        End With
    End Sub

    'Name    : cmnHelp_Click
    'Usage   : Launch HelpList form to display current control's Helpful Tips
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim Help As New frmHelp
        With Help
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            If iBankID > 0 Then
                With .pnlName
                    If grdBank.psCompanyBranch = "" Then
                        .Text = grdBank.psCompanyName
                    Else
                        .Text = grdBank.psCompanyNameBranch
                    End If
                End With
                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.BANK, iBankID) Then
                        .Text = clsEagle.譯句子("Bank used")
                    Else
                        .Text = clsEagle.譯句子("Bank never use")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if used")
                End With
                With .pnlStatus2
                    If clsEagle.查仍活躍(EagleClass.eTable.BANK, iBankID) Then
                        .Text = clsEagle.譯句子("Bank active")
                    Else
                        .Text = clsEagle.譯句子("Bank inactive")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Discontinued if active")
                End With
                With .pnlStatus3
                    If bDisconCompanyPerson Then
                        .Text = clsEagle.譯句子("Company Discontinued")
                    Else
                        .Text = clsEagle.譯句子("Still continue")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Add if selected / Imported Company was Discontinued")
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region " Special Process "

    'Name    ; batShowColumn_Translate
    'Usage   : Let grid to do the job
    Private Sub batShowColumn_Translate()
        With grdBank
            Select Case sRadioButton
                Case "radParticular"
                    .ShowColumn = BankGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = BankGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = BankGrid.eGridStyle.Contact_Auto
            End Select
            .LoadBank()
            ' Back on the row it stood on, the fields keep what was typed (after a reload Mono raises CurrentCellChanged even then).
            bNotInitialize = .RowIndex >= .RowCount
            ' This runs only when rows are visible, so an empty grid is never given a current row.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            bNotInitialize = True
        End With
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
    End Sub

    'Name    : batSupportAdd
    'Usage   : Add the supporting Field, Country, State, City and Communication records
    Private Sub batSupportAdd()
        ' bErrorCaught is cleared on every run, so callers see only this run's outcome.
        bErrorCaught = False
        ' While bSupportAdd is set, the city, state and country handlers ignore the SelectedValue
        ' changes made below, so they do not cascade into each other.
        bSupportAdd = True
        Try
            With fcbFieldName
                ' sSupportName records which step is running, so the message in the Catch names
                ' the step that failed.
                sSupportName = "Field"
                clsEagle.增領域(.Text, EagleClass.ePOP.SYSTEM)
                ' The list is reloaded only when a new entry was written, so the new ID exists in
                ' the list before it is selected.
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
            ' The communication record is written last because it stores the city, state and
            ' country IDs selected above.
            sSupportName = "Communication"
            ' The mail address is composed before the insert or update, so the stored record
            ' carries the current address text and format.
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)

            ' Zero or less means this bank has no communication record yet, so one is inserted and
            ' its new ID kept. Otherwise the existing one is updated.
            If iCommunicationID <= 0 Then
                clsEagle.增通訊(txtPlace.Text, txtPostalCode.Text, CInt(fcbCityName.SelectedValue), CInt(fcbStateName.SelectedValue), CInt(fcbCountryName.SelectedValue), txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
                iCommunicationID = clsEagle.piCommunicationID
            Else
                clsEagle.改通訊(iCommunicationID, txtPlace.Text, txtPostalCode.Text, CInt(fcbCityName.SelectedValue), CInt(fcbStateName.SelectedValue), CInt(fcbCountryName.SelectedValue), txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
            End If
        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
            bErrorCaught = True
        End Try
        ' The exception is not rethrown, so this flag is cleared on failure as well as on success.
        bSupportAdd = False
    End Sub

    'Name    : batReset
    'Usage   : Set all the variable as default value and reset them
    Private Sub batReset()
        ' bReset silences the change handlers while every box is cleared.
        bReset = True
        iBankID = 0
        iCommunicationID = 0
        iCompanyID = 0
        txtBankCode.ResetText()
        fcbFieldName.ResetBox()
        dcbBankName.ResetBox()                  'Transfer all the control's Value to default value
        dcbBankBranch.ResetBox()
        txtRegistrationNo.ResetText()
        txtBankNote.ResetText()
        With chkDisconBank
            .Enabled = True
            .Checked = False
        End With
        tCompanyNote = ""
        txtPlace.ResetText()
        txtPostalCode.ResetText()
        tMailAddress = ""
        afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS               'Restore Default Address Format
        fcbCityName.ResetBox()
        fcbStateName.ResetBox()
        fcbCountryName.ResetBox()
        txtPhoneNo.ResetText()
        txtFaxNo.ResetText()
        txtEmail.ResetText()
        txtHandphone.ResetText()
        txtWebSite.ResetText()
        bDisconCompanyPerson = False
        ' A cleared form holds no unsaved change.
        bDataChanged = False
        bReset = False
    End Sub

    'Name    : btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
    'Usage   : Reset Text and prepare for New Entry
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbBankName.Focus()
    End Sub

#End Region

#Region " Action Button "

    'Name    : btnAdd_Click
    'Usage   : Error check and writing to database
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' Adding is refused when the selected or imported company or person is discontinued.
            If Not bDisconCompanyPerson Then
                batSupportAdd()
                If bErrorCaught = False Then
                    ' No linked company yet, so one is created, taking the bank note as its note.
                    ' An existing company is updated with its own note (tCompanyNote), so the bank
                    ' note never overwrites it.
                    If iCompanyID <= 0 Then
                        Try
                            sSupportName = "Company"
                            .增公司(iCommunicationID, CInt(fcbFieldName.SelectedValue), txtBankCode.Text, dcbBankName.Text, dcbBankBranch.Text, txtRegistrationNo.Text, txtBankNote.Text, chkDisconBank.Checked, EagleClass.ePOP.SYSTEM)
                            iCompanyID = .piCompanyID
                        Catch ex As Exception
                            MsgBox(.譯句子(sSupportName) & vbNewLine & ex.Message)
                            bErrorCaught = True
                        End Try
                    Else
                        Try
                            sSupportName = "Company"
                            .改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, CInt(fcbFieldName.SelectedValue), txtBankCode.Text, dcbBankName.Text, dcbBankBranch.Text, txtRegistrationNo.Text, tCompanyNote, chkDisconBank.Checked, EagleClass.ePOP.SYSTEM)
                        Catch ex As Exception
                            MsgBox(.譯句子(sSupportName) & vbNewLine & ex.Message)
                            bErrorCaught = True
                        End Try
                    End If
                End If
                ' The bank row is written only if every support, communication and company write
                ' succeeded. A failure at any step aborts the add.
                If bErrorCaught = False Then
                    .增銀行(iCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, txtBankNote.Text, chkDisconBank.Checked, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        ' The distinct lists reload only when a new name or branch was typed.
                        If Not dcbBankName.Items.Contains(dcbBankName.Text) Then dcbBankName.LoadDistinctData()
                        If Not dcbBankBranch.Items.Contains(dcbBankBranch.Text) Then dcbBankBranch.LoadDistinctData()
                        With grdBank
                            .LoadBank()
                            ' The grid sorts by BankID, so a newly added bank is the last row.
                            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1                        'If Added, go to that row
                        End With
                        ' After a successful add the form is cleared for the next entry.
                        batReset()
                        sbrDataGuard()
                        sbrVariable()
                        dcbBankName.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Error during writing to database, new Bank adding aborted!"))
                End If
            Else
                MsgBox("'" & dcbBankName.Text & (" (" & dcbBankBranch.Text & ")").Replace(" ()", "") & .譯句子("' is discontinued. Add is not allow."), MsgBoxStyle.OkOnly, .譯句子("Add Bank"))
            End If
        End With
    End Sub

    'Name    : btnCorrect_Click
    'Usage   : Error check and update to database if changed
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If bErrorCaught = False Then
            Try
                sSupportName = "Company"
                clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, CInt(fcbFieldName.SelectedValue), txtBankCode.Text, dcbBankName.Text, dcbBankBranch.Text, txtRegistrationNo.Text, tCompanyNote, chkDisconBank.Checked, EagleClass.ePOP.SYSTEM)
            Catch ex As Exception
                MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
                bErrorCaught = True
            End Try
        End If
        If bErrorCaught = False Then
            clsEagle.改銀行(EagleClass.eUpdate.All, iBankID, iCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, txtBankNote.Text, chkDisconBank.Checked, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                If Not dcbBankName.Items.Contains(dcbBankName.Text) Then dcbBankName.LoadDistinctData()
                If Not dcbBankBranch.Items.Contains(dcbBankBranch.Text) Then dcbBankBranch.LoadDistinctData()
                With grdBank
                    .LoadBank()
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With
                ' The saved row is reread from the grid, so the form shows what was stored, and
                ' bDataChanged is cleared after that.
                sbrToText_BankGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdBank.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Bank correction aborted!"))
        End If
    End Sub

    'Name    : btnDelete_Click
    'Usage   : Error check and delete the Bank Record
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            ' A bank referenced in other tables cannot be deleted.
            If Not .查已使用(EagleClass.eTable.BANK, iBankID) Then
                mbrOkCancel = MsgBox("'" & grdBank.psCompanyName & (" (" & grdBank.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Bank"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪銀行(iBankID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        grdBank.LoadBank()
                        sbrToText_BankGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdBank.Focus()
                    End If
                End If
            Else
                MsgBox("'" & grdBank.psCompanyName & (" (" & grdBank.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Bank"))
            End If
        End With
    End Sub

    'Name    : btnExit_Click
    'Usage   : Get the hell out of here!
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Editor "

    'Name    : btnEditCityName_Click
    'Usage   : Launch mini Editor to edit the City you are working on
    Private Sub btnEditCityName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCityName.Click
        ' The ID is kept before the editor opens because LoadDataSet rebuilds the list and loses
        ' the selection. It is restored afterwards.
        iLastCityID = CInt(fcbCityName.SelectedValue)
        Dim TheEditor As New frmCommonEditor
        With TheEditor
            .Icon = Me.Icon
            .riIdentity = CInt(fcbCityName.SelectedValue)               'Init the Master ID wanted to edit
            .rsFormText = clsEagle.譯句子("City Editor ")           'Define the Message to display in the form
            .rsColumnName = clsEagle.譯句子("City")
            .EditColumn = frmCommonEditor.eColumnName.CityName          'What column to edit?
            .ShowDialog()
        End With
        If TheEditor.rbChanged Then
            fcbCityName.LoadDataSet()
            fcbCityName.SelectedValue = iLastCityID
        End If
        TheEditor.Dispose()
    End Sub

    'Name    : btnEditStateName_Click
    'Usage   : Launch mini Editor to edit the State you are working on
    Private Sub btnEditStateName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditStateName.Click
        ' The ID is kept so the selection can be restored after the list reloads.
        iLastStateID = CInt(fcbStateName.SelectedValue)
        Dim TheEditor As New frmCommonEditor
        With TheEditor
            .Icon = Me.Icon
            .riIdentity = CInt(fcbStateName.SelectedValue)              'Init the Master ID wanted to edit
            .rsFormText = clsEagle.譯句子("State Editor ")          'Define the Message to display in the form
            .rsColumnName = clsEagle.譯句子("State")
            .EditColumn = frmCommonEditor.eColumnName.StateName         'What column to edit?
            .ShowDialog()
        End With
        If TheEditor.rbChanged Then
            fcbStateName.LoadDataSet()
            fcbStateName.SelectedValue = iLastStateID
        End If
        TheEditor.Dispose()
    End Sub

    'Name    : btnEditCountryName_Click
    'Usage   : Launch mini Editor to edit the Country you are working on
    Private Sub btnEditCountryName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click
        ' The ID is kept so the selection can be restored after the list reloads.
        iLastCountryID = CInt(fcbCountryName.SelectedValue)
        Dim TheEditor As New frmCommonEditor
        With TheEditor
            .Icon = Me.Icon
            .riIdentity = CInt(fcbCountryName.SelectedValue)            'Init the Master ID wanted to edit
            .rsFormText = clsEagle.譯句子("Country Editor ")        'Define the Message to display in the form
            .rsColumnName = clsEagle.譯句子("Country")
            .EditColumn = frmCommonEditor.eColumnName.CountryName       'What column to edit?
            .ShowDialog()
        End With
        If TheEditor.rbChanged Then
            fcbCountryName.LoadDataSet()
            fcbCountryName.SelectedValue = iLastCountryID
        End If
        TheEditor.Dispose()
    End Sub

    'Name    : btnEditFieldName_Click
    'Usage   : Launch mini Editor to edit the Field you are working on
    Private Sub btnEditFieldName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditFieldName.Click
        ' The ID is kept so the selection can be restored after the list reloads.
        iLastFieldID = CInt(fcbFieldName.SelectedValue)
        Dim TheEditor As New frmCommonEditor
        With TheEditor
            .Icon = Me.Icon
            .riIdentity = CInt(fcbFieldName.SelectedValue)              'Init the Master ID wanted to edit
            .rsFormText = clsEagle.譯句子("Field Editor ")          'Define the Message to display in the form
            .rsColumnName = clsEagle.譯句子("Field")
            .EditColumn = frmCommonEditor.eColumnName.FieldName         'What column to edit?
            .ShowDialog()
        End With
        If TheEditor.rbChanged Then
            fcbFieldName.LoadDataSet()
            fcbFieldName.SelectedValue = iLastFieldID
        End If
        TheEditor.Dispose()
    End Sub

#End Region

#Region " Import "

    'Name    : btnImport_Click
    'Usage   : Launch mini Editor to import
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' bImport silences the change handlers while the importer is open and its record is copied
        ' in.
        bImport = True
        Dim ImportForm As New frmMasterImporter
        With ImportForm
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Import To Bank")
            .ShowDialog()
            ' A value of -1 means nothing was chosen, and the form is left as it was.
            If .riMasterID <> -1 Then
                ' The form is cleared first, so no values or IDs from the previous row mix into
                ' the imported record.
                btnNext.PerformClick()
                sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
            End If
            .Dispose()
        End With
        bImport = False
        ' The buttons are rechecked only after bImport is cleared, because sbrDataGuard does
        ' nothing while import flags are set.
        sbrDataGuard()
        sbrVariable()
        btnAdd.Focus()
    End Sub

#End Region

#Region " Person In Company & Company In Person "

    'Name    : btnContactIncharge_Click
    'Usage   : Launch In Charge form to setup Incharge
    Private Sub btnIncharge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncharge.Click
        Dim InchargeForm As New frmIncharge
        With InchargeForm
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Bank In Charge")        'Define the Message to display in the form
            .riCompanyID = iCompanyID
            .riCompanyCmmID = iCommunicationID
            .pnlName.Text = clsEagle.譯句子("Bank : ") & grdBank.psCompanyName
            .pnlBranch.Text = clsEagle.譯句子("Branch / Division : ") & grdBank.psCompanyBranch
            .ShowDialog()
            .Dispose()
        End With
        ' The row is reread because the In Charge dialog may have changed it.
        sbrToText_BankGrid()                'New Incharge Establish, let's see the change
        sbrDataGuard()
        sbrVariable()
    End Sub

#End Region

#Region " Data to Text Box "

    'Name    : sbrToText_BankGrid
    'Usage   : Transfer the value from Bank Grid to every single control (text)
    Private Sub sbrToText_BankGrid()
        ' While bToTextSub is set, every change handler ignores the values being copied in.
        ' Otherwise loading a row would look like a user edit.
        bToTextSub = True
        With grdBank
            .TransferToVariable()
            ' An empty branch leaves " ()", which Replace removes. Name "ABC" with branch "KL"
            ' gives "Bank: ABC (KL)"; with no branch it gives "Bank: ABC".
            .CaptionText = clsEagle.譯句子("Bank: ") & .psCompanyName & (" (" & .psCompanyBranch & ")").Replace(" ()", "")
            iBankID = .piBankID
            iCompanyID = .piCompanyID
            iCommunicationID = .piCommunicationID
            txtBankCode.Text = .psCompanyCode
            ' A value of zero or less means no bank row is selected, so the boxes are reset
            ' instead of being set to empty values.
            If iBankID > 0 Then
                fcbFieldName.SelectedValue = .piFieldID
                dcbBankName.Text = .psCompanyName
                dcbBankBranch.Text = .psCompanyBranch
            Else
                fcbFieldName.ResetBox()
                dcbBankName.ResetBox()
                dcbBankBranch.ResetBox()
            End If
            txtRegistrationNo.Text = .psRegistrationNo
            txtBankNote.Text = grdBank.ptBankNote
            tCompanyNote = .ptCompanyNote
            bDisconCompanyPerson = .pbDisconCompany          'Is the Company Prople discontinue?
            chkDisconBank.Checked = .pbDisconBank
            txtPlace.Text = .ptPlace
            txtPostalCode.Text = .psPostalCode
            tMailAddress = .ptMailAddress
            ' A new entry falls back to the default address format from the MDI instead of the
            ' empty row's value.
            If iBankID > 0 Then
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
        ' Loading a row is never an unsaved change.
        bDataChanged = False
        bToTextSub = False
    End Sub

    'Name    : sbrImportToText
    'Usage   : Import database value into Form, according to
    'Input   : 1) Group : Bank is import from which group?
    '          2) CompanyID : The Company ID which import go to INDIVIDUAL or COMPANY Table
    '          3) MasterID : The PersonID or CompanyID of the person or company imported
    '          4) IsIndividual : Is the record from INDIVIDUAL Table isIndividual = True
    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)
        With clsEagle
            If _IsIndividual Then
                .讀人物(_MasterID)
                ' A person has no company row, so iCompanyID is 0 and Add creates a new company
                ' from the person's details.
                iCompanyID = 0
                fcbFieldName.SelectedValue = 0
                txtBankCode.Text = .psGivenName
                dcbBankName.Text = .psFullName
                dcbBankBranch.ResetText()
                txtRegistrationNo.Text = .psIdentityNo
                txtBankNote.Text = .ptPersonNote
                bDisconCompanyPerson = .pbDisconPerson
            Else
                .讀公司(_MasterID)
                ' An imported company keeps its ID, so Add updates that company instead of
                ' creating a duplicate.
                iCompanyID = _MasterID
                fcbFieldName.SelectedValue = .piFieldID
                txtBankCode.Text = .psCompanyCode
                dcbBankName.Text = .psCompanyName
                dcbBankBranch.Text = .psCompanyBranch
                txtRegistrationNo.Text = .psRegistrationNo
                txtBankNote.Text = .ptCompanyNote
                tCompanyNote = .ptCompanyNote
                bDisconCompanyPerson = .pbDisconCompany
            End If
            ' The communication record comes from whichever person or company was read above.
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

#Region " Data Guard "

    'Name    : fxDataError
    'Usage   : Test for error shortcircuit
    Private Function fxDataError() As Boolean
        ' Returns True when the bank name is blank or when place, web site and email are all
        ' blank. Example: name "ABC" with only an email filled gives False, so saving is allowed.
        If dcbBankName.IsBlank Or (Trim(txtPlace.Text) = "" And Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "") Then
            Return True
        Else
            Return False
        End If
    End Function

    'Name    : sbrDataGuard
    'Usage   : 1) Protects the Database from garbage data
    '          2) Ensures that the proper Buttons are enabled so only save options are available
    '          3) Save and Correct values will only be enabled if Textbox has a length greater than zero
    Private Sub sbrDataGuard()
        ' Nothing is done while rows load, the form resets or load has not finished, so the
        ' buttons are not flipped part-way.
        If Not bToTextSub And Not bReset And bNotInitialize Then    'No procession if Data transfer is on processing
            ' Zero or less means a new entry, so only Add is possible. A saved bank allows only
            ' Correct and Delete.
            If iBankID <= 0 Then                                    'if BankID > 0 means currently selected row is in Grid
                btnIncharge.Enabled = False
                If fxDataError() Then
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                ' In Charge needs a contact right of 3 or above.
                If mdiBusinessSuite2.RIGHT_CONTACT >= 3 Then btnIncharge.Enabled = True
                btnAdd.Enabled = False
                If fxDataError() Then
                    btnCorrect.Enabled = False
                Else
                    btnCorrect.Enabled = True
                End If
                btnDelete.Enabled = True
            End If
        End If
    End Sub

#End Region

End Class
