' Edits the supplier records of the current organization. A grid lists the existing suppliers, and
' selecting a row copies its company, supplier and address fields into the editor controls through
' sbrToText_SupplierGrid. Saving first runs batSupportAdd, which adds the field, country, state
' and city entries and the communication record, and then calls the company and supplier methods
' on clsEagle, reading result properties such as piCompanyID and pbSuccess right after each call.
' Boolean flags shared by all handlers (bNotInitialize, bReset, bImport, bToTextSub, bSupportAdd)
' mark times when the code itself fills controls, so the change events neither set bDataChanged
' nor run the location lookups. sbrDataGuard must run after any change to iSupplierID or to the
' mandatory fields, because it alone decides which of Add, Correct, Delete and In Charge are
' enabled.
Partial Public Class frmSupplier
    Inherits System.Windows.Forms.Form

#Region "Class Variable"
    ''' <summary>
    ''' clsEagle carries the data calls and the 譯句子 text lookups, and the form reads its result
    ''' properties immediately after each call rather than receiving return values.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2
#End Region

#Region "Variable Declaration"
    ''' <summary>
    ''' Zero or less means the form holds a new, unsaved supplier, and sbrDataGuard and several
    ''' handlers switch between add and correct behaviour on this test.
    ''' </summary>
    Dim iSupplierID As Integer
    Dim iCompanyID As Integer
    ''' <summary>
    ''' Stays 0 until batSupportAdd creates a communication record or a company is read in; a
    ''' positive value makes later saves update that record instead of creating another.
    ''' </summary>
    Dim iCommunicationID As Integer
    ''' <summary>
    ''' The iLast IDs hold a combo's selection across its editor dialog, so the choice can be set
    ''' again after the list is reloaded.
    ''' </summary>
    Dim iLastCountryID As Integer
    Dim iLastStateID As Integer
    Dim iLastCityID As Integer
    Dim iLastFieldID As Integer
    ''' <summary>
    ''' Name of the last checked view radio button; while it is still empty, batShowColumn_Translate
    ''' matches no case and keeps the grid's current column style.
    ''' </summary>
    Dim sRadioButton As String
    ''' <summary>
    ''' Rebuilt by 組地址 in batSupportAdd from the current place, postal code and location names
    ''' before the communication record is saved.
    ''' </summary>
    Dim tMailAddress As String
    ''' <summary>
    ''' The company's own note, kept apart from txtSupplierNote: updates to an existing company send
    ''' this value, so editing the supplier note does not rewrite the company note.
    ''' </summary>
    Dim sSupportName As String
    Dim tCompanyNote As String

    ''' <summary>
    ''' False until Load finishes its first setup; every change handler and sbrDataGuard test it, so
    ''' filling the combos during Load is not taken as a user edit.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' Set by CurrentCellChanged so that the MouseUp of the same click does not load the row a
    ''' second time.
    ''' </summary>
    Dim bCellChange As Boolean
    Dim bImport As Boolean
    ''' <summary>
    ''' bReset, bImport and bToTextSub are raised while the code itself writes to controls; handlers
    ''' that see any of them leave bDataChanged and the buttons alone.
    ''' </summary>
    Dim bReset As Boolean
    Dim bToTextSub As Boolean
    ''' <summary>
    ''' Drives the unsaved-changes prompt on closing, and is cleared whenever the fields are
    ''' reloaded from the grid or reset.
    ''' </summary>
    Dim bDataChanged As Boolean
    ''' <summary>
    ''' Set when batSupportAdd or the company save throws; callers skip the remaining save steps
    ''' while it is True.
    ''' </summary>
    Dim bErrorCaught As Boolean
    ''' <summary>
    ''' Raised while batSupportAdd assigns IDs to the city, state and country combos, so their
    ''' handlers do not replace those IDs with values derived from one another.
    ''' </summary>
    Dim bSupportAdd As Boolean
    ''' <summary>
    ''' True when the loaded or imported company or person is discontinued; it blocks Add and blocks
    ''' unticking the discontinue box.
    ''' </summary>
    Dim bDisconCompanyPerson As Boolean

    Dim mbrOkCancel As MsgBoxResult
    Dim mbrYesNo As MsgBoxResult
#End Region

    Private Sub sbrVariable()
        ' Only in design mode: shows the selected lookup IDs and the held supplier, company and
        ' communication IDs in the title bar; otherwise the sub does nothing.
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "FID:" & fcbFieldName.SelectedValue & _
                      "  SID:" & iSupplierID & _
                      "   CityID:" & fcbCityName.SelectedValue & _
                      "   StaID:" & fcbStateName.SelectedValue & _
                      "   CouID:" & fcbCountryName.SelectedValue & _
                      "   ComID:" & iCompanyID & _
                      "   CmmID:" & iCommunicationID
        End If
    End Sub

    ''' <summary>
    ''' Copies the connection, data directory and translation settings from the shared
    ''' mdiBusinessSuite2 values into both helper objects, then loads the address formats and
    ''' selects the configured default. Load runs it before sbrApplyConfig, so these values are set
    ''' before any combo or grid loads data.
    ''' </summary>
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

    ''' <summary>
    ''' Applies licence, rights and edition settings and fills every lookup combo.
    ''' </summary>
    Private Sub sbrApplyConfig()

        ' The In Charge button is shown only when the Contact2Lic entry is set, and is enabled
        ' only for RIGHT_CONTACT of 3 or more.
        If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Contact2Lic") Then
            btnIncharge.Visible = True
            If mdiBusinessSuite2.RIGHT_CONTACT >= 3 Then
                btnIncharge.Enabled = True
            Else
                btnIncharge.Enabled = False
            End If
        Else
            btnIncharge.Visible = False
        End If

        ' Only the Professional edition enables the currency combo here; other editions leave it
        ' as the designer set it.
        If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition") = "Professional" Then
            fcbCurrencyName.Enabled = True
        End If

        With fcbFieldName
            .DisplayField = FieldComboBox.eField.Field
            .LoadDataSet()
        End With

        With fcbCurrencyName
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
            .SelectedValue = mdiBusinessSuite2.CURRENCY_ID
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

        With dcbSupplierName
            .DisplayField = DistinctComboBox.eField.CompanyName
            .LoadDistinctData()
        End With

        With dcbSupplierBranch
            .DisplayField = DistinctComboBox.eField.CompanyBranch
            .LoadDistinctData()
        End With
        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        ' The grid is limited to the current organization and starts in the Particular column
        ' style.
        With grdSupplier
            .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
        End With
    End Sub

#Region "Control Hint"
    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' Walks every top-level control to attach help tooltips; Load calls it only when SHOW_TOOL_TIP
    ''' is set.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Looks up help text by form name and control name through 載幫助, passes it through 譯句子 and sets
    ''' it as the tooltip. It recurses only into controls whose exact type is listed in
    ''' clsMDI.ContainerType, because Array.IndexOf compares the Type objects, so children of
    ''' derived container types get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' The steps run in a fixed order: settings and data sources first, then translation, then the
    ''' supplier grid. bNotInitialize is raised only after all of that, so none of the change events
    ''' fired while filling controls mark the form dirty. The first row is then copied to the
    ''' fields, and bDataChanged is cleared before sbrDataGuard, which does nothing until
    ''' bNotInitialize is True.
    ''' </summary>
    Private Sub frmSupplierEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        grdSupplier.LoadSupplier()

        bNotInitialize = True
        sbrToText_SupplierGrid()      'Set Table Textbox to Variable
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        dcbSupplierName.Focus()
    End Sub

    ''' <summary>
    ''' With unsaved changes, answering No cancels the close. In every other case the sub calls
    ''' 除沒用通訊 with ePOP.ALL and removes the form's name from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmSupplierEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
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

    ''' <summary>
    ''' Loads the new current row into the fields, but only after Load and while the grid reports
    ''' NotLoadDataSet; bCellChange tells the MouseUp of the same click that the work is already
    ''' done.
    ''' </summary>
    Private Sub grdSupplier_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grdSupplier.CurrentCellChanged
        If grdSupplier.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_SupplierGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the row when a click did not move the current cell, for example a click on the row
    ''' already shown, and this discards unsaved edits. The flag is then cleared so the next click
    ''' is judged on its own.
    ''' </summary>
    Private Sub grdSupplier_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSupplier.MouseUp
        If Not bCellChange Then
            sbrToText_SupplierGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears a leftover flag when focus leaves the grid without a MouseUp, so the next click on
    ''' the grid still reloads the row.
    ''' </summary>
    Private Sub grdSupplier_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles grdSupplier.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Handles picks in both the name and the branch combo. Only for an unsaved supplier, it looks
    ''' the company up by name and branch with 取證. On a positive company ID it asks 取證_依證 for that
    ''' company's supplier ID in the current organization and copies the company and communication
    ''' details into the fields. A positive supplier ID makes sbrDataGuard below offer Correct and
    ''' Delete instead of Add.
    ''' </summary>
    Private Sub dcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dcbSupplierName.SelectedIndexChanged, dcbSupplierBranch.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbSupplierName.NotSystemChange _
        And dcbSupplierBranch.NotSystemChange Then
            With clsEagle
                If iSupplierID <= 0 Then
                    iCompanyID = .取證(.eTable.COMPANY, dcbSupplierName.Text, dcbSupplierBranch.Text, 0, 0, 0, 0, #1/1/2000#)
                    If iCompanyID > 0 Then
                        iSupplierID = .取證_依證(EagleClass.eTable.SUPPLIER, iCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, .eGetInteger.SUPPLIER_ID)
                        .讀公司(iCompanyID)
                        fcbFieldName.SelectedValue = .piFieldID
                        txtSupplierCode.Text = .psCompanyCode
                        txtRegistrationNo.Text = .psRegistrationNo
                        txtSupplierNote.Text = .ptCompanyNote
                        tCompanyNote = .ptCompanyNote
                        chkDisconSupplier.Checked = .pbDisconCompany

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
            ' Any accepted pick counts as an edit, even when no company matched.
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' For a saved supplier whose quotation has started (查已開始 with QUOTE), the currency change is
    ''' refused and the combo is set back to the grid row's currency. Raising bReset around that
    ''' assignment makes the event it fires exit at the guard above.
    ''' </summary>
    Private Sub fcbCurrencyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fcbCurrencyName.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            With clsEagle
                If iSupplierID > 0 Then
                    If .查已開始(.eTable.SUPPLIER, iSupplierID, .eStarted.QUOTE) Then
                        MsgBox(.譯句子("Quotation had created, changing currency will cause wrong cost."), MsgBoxStyle.OkOnly, .譯句子("Change Currency"))
                        bReset = True
                        fcbCurrencyName.SelectedValue = grdSupplier.piCurrencyID
                        bReset = False
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Picking a city fills in that city's state. When the city's state ID is 0, the country is
    ''' taken straight from the city instead.
    ''' </summary>
    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fcbCityName.SelectedIndexChanged
        If fcbCityName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            fcbStateName.SelectedValue = clsEagle.取城市之州證(fcbCityName.SelectedValue)
            If clsEagle.取城市之州證(fcbCityName.SelectedValue) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(fcbCityName.SelectedValue)
            End If
            If Not bReset And Not bToTextSub Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Picking a state fills in that state's country.
    ''' </summary>
    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fcbStateName.SelectedIndexChanged
        If fcbStateName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(fcbStateName.SelectedValue)
            If Not bReset And Not bToTextSub Then bDataChanged = True
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the address format for the country; a negative result leaves the current format
    ''' unchanged. Unlike the city and state handlers, this one also stops while bReset is raised.
    ''' </summary>
    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fcbCountryName.SelectedIndexChanged
        If fcbCountryName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bReset And Not bSupportAdd Then
            Dim iAddressFormat As Integer
            iAddressFormat = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, fcbCountryName.SelectedValue, 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If iAddressFormat >= 0 Then afbAddressFormat.SelectedIndex = iAddressFormat
            bDataChanged = True
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns for the current view once Load has finished.
    ''' </summary>
    Private Sub tbcSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If bNotInitialize Then
            batShowColumn_Translate()
        End If
    End Sub

    ''' <summary>
    ''' Fires both for the button being unchecked and for the one being checked; only the checked
    ''' one is acted on, so the grid is rebuilt once per view switch.
    ''' </summary>
    Private Sub radCustomerView_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radParticular.CheckedChanged, radLocation.CheckedChanged, radContact.CheckedChanged
        If bNotInitialize AndAlso CType(sender, RadioButton).Checked Then
            sRadioButton = CType(sender, RadioButton).Name
            batShowColumn_Translate()
        End If
    End Sub

    ''' <summary>
    ''' Rules for the discontinue box on a saved supplier: ticking is refused while 查仍活躍 reports the
    ''' supplier active, and unticking is refused when the underlying company or person is itself
    ''' discontinued. Each refusal sets the box back inside bReset, so the resulting event returns
    ''' at the first guard.
    ''' </summary>
    Private Sub chkDisconSupplier_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDisconSupplier.CheckedChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            With clsEagle
                If iSupplierID > 0 Then
                    If chkDisconSupplier.Checked Then
                        If .查仍活躍(.eTable.SUPPLIER, iSupplierID) Then
                            MsgBox("'" & grdSupplier.psCompanyName & ((" (" & grdSupplier.psCompanyBranch & ")").Replace(" ()", "")) & _
                            .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Supplier"))
                            bReset = True
                            chkDisconSupplier.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    ElseIf bDisconCompanyPerson Then
                        MsgBox("'" & grdSupplier.psCompanyName & ((" (" & grdSupplier.psCompanyBranch & ")").Replace(" ()", "")) & _
                        .譯句子("' was discontinued, recontinue Supplier is not allow."), MsgBoxStyle.OkOnly, .譯句子("Recontinue Supplier"))
                        bReset = True
                        chkDisconSupplier.Checked = True
                        bReset = False
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Opens the tutorial page, built from DOMAIN, PRODUCT_ID and PRODUCT_VERSION, in the default
    ''' browser; if launching fails, the same address is shown so it can be opened by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=155#Company_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=155#Company_Editor' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' These four controls are the ones fxDataError checks, so besides marking the form dirty they
    ''' re-evaluate the buttons on each change; the name combo must also report NotResetBox.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEmail.TextChanged, txtWebSite.TextChanged, txtPlace.TextChanged, dcbSupplierName.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbSupplierName.NotResetBox Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Marks the form dirty on combo edits but leaves the buttons as they are, since none of these
    ''' combos affects whether a save is allowed.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles dcbSupplierBranch.TextChanged, _
    fcbFieldName.TextChanged, fcbFieldName.SelectedIndexChanged, fcbCityName.TextChanged, fcbStateName.TextChanged, fcbCountryName.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' The other text fields only mark the form dirty.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles txtFaxNo.TextChanged, txtHandphone.TextChanged, _
    txtPhoneNo.TextChanged, txtPostalCode.TextChanged, txtRegistrationNo.TextChanged, txtSupplierCode.TextChanged, txtSupplierNote.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

#Region "Menu Item"
    ''' <summary>
    ''' After the label dialog, a non-empty new text is applied to the affected controls and
    ''' clsEagle takes up TRANSLATE_DATASET again; with rbReverse set, the grid columns are also
    ''' rebuilt.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then batShowColumn_Translate()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows the form's help text. When a saved supplier is loaded, four status panels report
    ''' whether it is used, whether its company is discontinued, whether it is active and whether a
    ''' quotation exists, and each panel's tooltip gives the rule that status governs.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            If iSupplierID > 0 Then
                .pnlName.Text = _
                If(grdSupplier.psCompanyBranch = "", grdSupplier.psCompanyName, grdSupplier.psCompanyNameBranch)
                .pnlStatus1.Text = _
                If(clsEagle.查已使用(clsEagle.eTable.SUPPLIER, iSupplierID), clsEagle.譯句子("Supplier used"), clsEagle.譯句子("Supplier never use"))
                .pnlStatus1.ToolTipText = clsEagle.譯句子("Can't Delete if used")
                .pnlStatus2.Text = _
                If(bDisconCompanyPerson, clsEagle.譯句子("Company Discontinued"), clsEagle.譯句子("Still continue"))
                .pnlStatus2.ToolTipText = clsEagle.譯句子("Can't Add if selected / Imported Company was Discontinued")
                .pnlStatus3.Text = _
                If(clsEagle.查仍活躍(clsEagle.eTable.SUPPLIER, iSupplierID), clsEagle.譯句子("Supplier active"), clsEagle.譯句子("Supplier inactive"))
                .pnlStatus3.ToolTipText = clsEagle.譯句子("Can't Discontinued if active")
                .pnlStatus4.Text = _
                If(clsEagle.查已開始(clsEagle.eTable.SUPPLIER, iSupplierID, clsEagle.eStarted.QUOTE), clsEagle.譯句子("Quotation issued"), clsEagle.譯句子("Quotation never issue"))
                .pnlStatus4.ToolTipText = clsEagle.譯句子("Can't change Currency if Quotation issued")
            End If
            .ShowDialog()
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Applies the column style of the selected view, reloads the grid, puts the cursor back on or
    ''' near the previous row and translates the form again.
    ''' </summary>
    Private Sub batShowColumn_Translate()
        With grdSupplier
            Select Case sRadioButton
                Case "radParticular"
                    .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = SupplierGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = SupplierGrid.eGridStyle.Contact_Auto
            End Select
            .LoadSupplier()
            ' Back on the row it stood on, the fields keep what was typed (after a reload Mono raises CurrentCellChanged even then).
            bNotInitialize = .RowIndex >= .RowCount
            ' When the old index is now past the last row, for example RowIndex 5 with RowCount 3,
            ' bNotInitialize stays True, so the CurrentCellChanged raised by this assignment loads
            ' the fields from the row that ends up selected.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            ' Raised again unconditionally so later events run as normal.
            bNotInitialize = True
        End With
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
    End Sub

    ''' <summary>
    ''' Saves the supporting records a company needs, in the order field, country, state, city and
    ''' then communication. Each lookup entry is added from the combo's typed text, the combo list
    ''' is reloaded only when pbSuccess is set, and the combo is then pointed at the ID property the
    ''' call left behind. sSupportName names the step in progress so the error message says which
    ''' one threw. Any exception stops the remaining steps and sets bErrorCaught, and callers then
    ''' skip the company and supplier saves.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False

        bSupportAdd = True
        Try
            With fcbFieldName
                sSupportName = "Field"
                clsEagle.增領域(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                'Find ID bby DisplayText
                .SelectedValue = clsEagle.piFieldID
            End With
            With fcbCountryName
                sSupportName = "Country"
                clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                'Find ID bby DisplayText
                .SelectedValue = clsEagle.piCountryID
            End With
            With fcbStateName
                sSupportName = "State"
                clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                'Find ID bby DisplayText
                .SelectedValue = clsEagle.piStateID
            End With
            With fcbCityName
                sSupportName = "City"
                clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                'Find ID bby DisplayText
                .SelectedValue = clsEagle.piCityID
            End With

            ' With no communication record yet, a new one is created and its ID kept; otherwise
            ' the existing record is updated with the same values.
            sSupportName = "Communication"
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)
            If iCommunicationID <= 0 Then
                clsEagle.增通訊(txtPlace.Text, txtPostalCode.Text, fcbCityName.SelectedValue, fcbStateName.SelectedValue, fcbCountryName.SelectedValue, txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
                iCommunicationID = clsEagle.piCommunicationID
            Else
                clsEagle.改通訊(iCommunicationID, txtPlace.Text, txtPostalCode.Text, fcbCityName.SelectedValue, fcbStateName.SelectedValue, fcbCountryName.SelectedValue, txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
            End If

        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
            bErrorCaught = True
        End Try
        ' Lowered after the Try block, so it is cleared whether or not a step threw.
        bSupportAdd = False
    End Sub

    ''' <summary>
    ''' Puts the form back to a new, unsaved supplier, with all IDs at 0 and the default currency
    ''' and address format. bReset is held for the whole run so the change events raised by each
    ''' clear neither set bDataChanged nor run the lookups.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iSupplierID = 0
        iCommunicationID = 0
        iCompanyID = 0
        txtSupplierCode.ResetText()
        dcbSupplierName.ResetBox()
        dcbSupplierBranch.ResetBox()
        txtRegistrationNo.ResetText()
        txtSupplierNote.ResetText()
        With chkDisconSupplier
            .Enabled = True
            .Checked = False
        End With
        fcbFieldName.ResetBox()
        fcbCurrencyName.SelectedValue = mdiBusinessSuite2.CURRENCY_ID
        fcbPaymentMode.SelectedValue = 0

        tCompanyNote = ""
        txtPlace.ResetText()
        txtPostalCode.ResetText()
        tMailAddress = ""
        afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        fcbCityName.ResetBox()
        fcbStateName.ResetBox()
        fcbCountryName.ResetBox()
        txtPhoneNo.ResetText()
        txtFaxNo.ResetText()
        txtEmail.ResetText()
        txtHandphone.ResetText()
        txtWebSite.ResetText()
        bDisconCompanyPerson = False
        bDataChanged = False
        bReset = False
    End Sub

    ''' <summary>
    ''' Starts a blank entry; sbrDataGuard then enables Add only once the mandatory fields are
    ''' filled.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbSupplierName.Focus()
    End Sub

    ''' <summary>
    ''' Refused outright when the company or person is discontinued. Otherwise the support records
    ''' are saved, then the company is created with the supplier note as its note when no company ID
    ''' is held, or updated with tCompanyNote when one was matched or imported, and finally the
    ''' supplier is added for the current organization.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim iPriorCompanyID As Integer = iCompanyID ' put back if the Add is refused: 增公司 hands back an existing company's ID
        With clsEagle
            If Not bDisconCompanyPerson Then
                batSupportAdd()
                If Not bErrorCaught Then
                    If iCompanyID <= 0 Then
                        Try
                            sSupportName = "Company"
                            clsEagle.增公司(iCommunicationID, fcbFieldName.SelectedValue, txtSupplierCode.Text, dcbSupplierName.Text, dcbSupplierBranch.Text, txtRegistrationNo.Text, txtSupplierNote.Text, chkDisconSupplier.Checked, EagleClass.ePOP.SYSTEM)
                            iCompanyID = clsEagle.piCompanyID
                        Catch ex As Exception
                            MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
                            bErrorCaught = True
                        End Try
                    Else
                        Try
                            sSupportName = "Company"
                            clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, fcbFieldName.SelectedValue, txtSupplierCode.Text, dcbSupplierName.Text, dcbSupplierBranch.Text, txtRegistrationNo.Text, tCompanyNote, chkDisconSupplier.Checked, EagleClass.ePOP.SYSTEM)
                        Catch ex As Exception
                            MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
                            bErrorCaught = True
                        End Try
                    End If
                End If
                If Not bErrorCaught Then
                    clsEagle.增供應商(iCompanyID, fcbCurrencyName.SelectedValue, mdiBusinessSuite2.ORGANIZATION_ID, fcbPaymentMode.SelectedValue, txtSupplierNote.Text, chkDisconSupplier.Checked, EagleClass.ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        ' Name and branch lists are reloaded only when the typed text is new; the
                        ' grid is then reloaded with its last row selected and the form cleared
                        ' for the next entry.
                        If Not dcbSupplierName.Items.Contains(dcbSupplierName.Text) Then dcbSupplierName.LoadDistinctData()
                        If Not dcbSupplierBranch.Items.Contains(dcbSupplierBranch.Text) Then dcbSupplierBranch.LoadDistinctData()
                        With grdSupplier
                            .LoadSupplier()
                            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                        End With
                        batReset()
                        sbrDataGuard()
                        sbrVariable()
                        dcbSupplierName.Focus()
                    Else : iCompanyID = iPriorCompanyID
                    End If
                Else
                    ' Reached whenever batSupportAdd or the company save set bErrorCaught, after
                    ' that step's own message.
                    MsgBox(clsEagle.譯句子("Error during writing to database, new Supplier adding aborted!"))
                End If
            Else
                MsgBox("'" & dcbSupplierName.Text & ((" (" & dcbSupplierBranch.Text & ")").Replace(" ()", "")) & .譯句子("' is discontinued. Add is not allow.") _
                        , MsgBoxStyle.OkOnly, .譯句子("Add Supplier"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Updates the loaded supplier: support records first, then the company's main data
    ''' (eUpdate.Main) with tCompanyNote, then every supplier field (eUpdate.All). Unlike Add, the
    ''' form stays on the edited row: the grid is reloaded, the row index put back and the fields
    ''' refilled from the grid so they show what was stored.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If Not bErrorCaught Then
            Try
                sSupportName = "Company"
                clsEagle.改公司(EagleClass.eUpdate.Main, iCompanyID, iCommunicationID, fcbFieldName.SelectedValue, txtSupplierCode.Text, dcbSupplierName.Text, dcbSupplierBranch.Text, txtRegistrationNo.Text, tCompanyNote, chkDisconSupplier.Checked, EagleClass.ePOP.SYSTEM)
            Catch ex As Exception
                MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
                bErrorCaught = True
            End Try
        End If
        If Not bErrorCaught Then
            clsEagle.改供應商(EagleClass.eUpdate.All, iSupplierID, iCompanyID, fcbCurrencyName.SelectedValue, _
            mdiBusinessSuite2.ORGANIZATION_ID, fcbPaymentMode.SelectedValue, txtSupplierNote.Text, chkDisconSupplier.Checked, EagleClass.ePOP.ALL)

            If clsEagle.pbSuccess Then
                If Not dcbSupplierName.Items.Contains(dcbSupplierName.Text) Then dcbSupplierName.LoadDistinctData()
                If Not dcbSupplierBranch.Items.Contains(dcbSupplierBranch.Text) Then dcbSupplierBranch.LoadDistinctData()
                With grdSupplier
                    .LoadSupplier()
                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With
                sbrToText_SupplierGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdSupplier.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Supplier correction aborted!"))
        End If

    End Sub

    ''' <summary>
    ''' Deletion is offered only when 查已使用 reports the supplier unused, and runs only after OK on
    ''' the confirmation. On success the grid is reloaded and the fields are refilled from whichever
    ''' row it now reports as current.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        With clsEagle
            If Not .查已使用(.eTable.SUPPLIER, iSupplierID) Then
                mbrOkCancel = MsgBox( _
                "'" & grdSupplier.psCompanyName & ((" (" & grdSupplier.psCompanyBranch & ")").Replace(" ()", "")) _
                & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Supplier"))

                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪供應商(iSupplierID, EagleClass.ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        grdSupplier.LoadSupplier()
                        sbrToText_SupplierGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdSupplier.Focus()
                    End If
                End If
            Else
                MsgBox("'" & grdSupplier.psCompanyName & ((" (" & grdSupplier.psCompanyBranch & ")").Replace(" ()", "")) _
                & .譯句子("' is used in other table. Delete is not allow.") _
                , MsgBoxStyle.OkOnly, .譯句子("Delete Supplier"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Opens the shared editor on the selected city. The selection is remembered first and set
    ''' again after the list is reloaded, which happens only when the editor reports rbChanged.
    ''' </summary>
    Private Sub btnEditCityName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditCityName.Click
        iLastCityID = fcbCityName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = fcbCityName.SelectedValue
            .rsFormText = clsEagle.譯句子("City Editor ")
            .rsColumnName = clsEagle.譯句子("City")
            .EditColumn = frmCommonEditor.eColumnName.CityName
            .ShowDialog()
            If .rbChanged Then
                fcbCityName.LoadDataSet()
                fcbCityName.SelectedValue = iLastCityID
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the city editor, for states.
    ''' </summary>
    Private Sub btnEditStateName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditStateName.Click
        iLastStateID = fcbStateName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = fcbStateName.SelectedValue
            .rsFormText = clsEagle.譯句子("State Editor ")
            .rsColumnName = clsEagle.譯句子("State")
            .EditColumn = frmCommonEditor.eColumnName.StateName
            .ShowDialog()
            If .rbChanged Then
                fcbStateName.LoadDataSet()
                fcbStateName.SelectedValue = iLastStateID
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, for countries.
    ''' </summary>
    Private Sub btnEditCountryName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditCountryName.Click
        iLastCountryID = fcbCountryName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = fcbCountryName.SelectedValue
            .rsFormText = clsEagle.譯句子("Country Editor ")
            .rsColumnName = clsEagle.譯句子("Country")
            .EditColumn = frmCommonEditor.eColumnName.CountryName
            .ShowDialog()
            If .rbChanged Then
                fcbCountryName.LoadDataSet()
                fcbCountryName.SelectedValue = iLastCountryID
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, for fields.
    ''' </summary>
    Private Sub btnEditFieldName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditFieldName.Click
        iLastFieldID = fcbFieldName.SelectedValue
        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = fcbFieldName.SelectedValue
            .rsFormText = clsEagle.譯句子("Field Editor ")
            .rsColumnName = clsEagle.譯句子("Field")
            .EditColumn = frmCommonEditor.eColumnName.FieldName
            .ShowDialog()
            If .rbChanged Then
                fcbFieldName.LoadDataSet()
                fcbFieldName.SelectedValue = iLastFieldID
            End If
        End With
    End Sub

    ''' <summary>
    ''' bImport is held for the whole dialog and fill, so the change events raised while imported
    ''' values are written neither mark the form dirty nor run the location lookups. A riMasterID of
    ''' -1 means nothing was chosen; otherwise the form is first cleared through the Next button and
    ''' then filled by sbrImportToText, and the buttons are evaluated again once bImport drops.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        bImport = True
        With New frmMasterImporter
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Import To Supplier")
            .ShowDialog()
            If .riMasterID <> -1 Then
                btnNext.PerformClick()
                sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
            End If
        End With
        bImport = False
        sbrDataGuard()
        sbrVariable()
        btnAdd.Focus()
    End Sub

    ''' <summary>
    ''' Opens the in-charge dialog for the loaded company and its communication record. Afterwards
    ''' the current grid row is copied back into the fields, so unsaved edits on the form are
    ''' replaced.
    ''' </summary>
    Private Sub btnIncharge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIncharge.Click
        With New frmIncharge
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Supplier In Charge")
            .riCompanyID = iCompanyID
            .riCompanyCmmID = iCommunicationID
            .pnlName.Text = clsEagle.譯句子("Supplier : ") & grdSupplier.psCompanyName
            .pnlBranch.Text = clsEagle.譯句子("Branch / Division : ") & grdSupplier.psCompanyBranch
            .ShowDialog()
        End With
        sbrToText_SupplierGrid()
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into every field through TransferToVariable and the grid's
    ''' properties. bToTextSub is held throughout so the change events stay silent, and bDataChanged
    ''' ends False. When the row has no positive supplier ID, the name, branch and field combos are
    ''' cleared, and currency, payment mode and address format fall back to their defaults.
    ''' </summary>
    Private Sub sbrToText_SupplierGrid()

        bToTextSub = True
        With grdSupplier
            .TransferToVariable()

            ' The branch is shown in brackets only when present: an empty branch gives " ()",
            ' which Replace removes, while a branch North gives " (North)".
            .CaptionText = clsEagle.譯句子("Supplier: ") + .psCompanyName & ((" (" & .psCompanyBranch & ")").Replace(" ()", ""))

            iSupplierID = .piSupplierID
            iCompanyID = .piCompanyID
            iCommunicationID = .piCommunicationID

            txtSupplierCode.Text = .psCompanyCode
            If iSupplierID > 0 Then
                fcbFieldName.SelectedValue = .piFieldID
                dcbSupplierName.Text = .psCompanyName
                dcbSupplierBranch.Text = .psCompanyBranch
                fcbCurrencyName.SelectedValue = .piCurrencyID
                fcbPaymentMode.SelectedValue = .piPaymentID
            Else
                fcbFieldName.ResetBox()
                dcbSupplierName.ResetBox()
                dcbSupplierBranch.ResetBox()
                fcbCurrencyName.SelectedValue = mdiBusinessSuite2.CURRENCY_ID
                fcbPaymentMode.SelectedValue = 0
            End If

            txtRegistrationNo.Text = .psRegistrationNo
            tCompanyNote = .ptCompanyNote
            ' Taken from the company, not the supplier. It governs Add and the unticking of the
            ' discontinue box, while the checkbox itself shows the supplier's own flag.
            bDisconCompanyPerson = .pbDisconCompany
            chkDisconSupplier.Checked = .pbDisconSupplier
            txtSupplierNote.Text = .ptSupplierNote
            txtPlace.Text = .ptPlace
            txtPostalCode.Text = .psPostalCode
            tMailAddress = .ptMailAddress
            If iSupplierID > 0 Then
                afbAddressFormat.SelectedIndex = .piAddressFormat
            Else
                afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
            End If
            fcbCityName.SelectedValue = .piCityID
            fcbStateName.SelectedValue = .piStateID
            fcbCountryName.SelectedValue = .piCountryID
            txtPhoneNo.Text = .psPhoneNo
            txtFaxNo.Text = .psFaxNo
            txtEmail.Text = .psEmail
            txtHandphone.Text = .psHandPhone
            txtWebSite.Text = .psWebSite
        End With
        bDataChanged = False
        bToTextSub = False

    End Sub

    ''' <summary>
    ''' Fills the fields from the chosen person or company. A person gives iCompanyID 0, so Add
    ''' creates a new company from the person's data, with the given name as code, the full name as
    ''' name and the identity number as registration number, and the branch is blanked. A company
    ''' keeps its own ID, so Add updates that company. In both cases the communication ID is kept,
    ''' so batSupportAdd later updates that record instead of adding one.
    ''' </summary>
    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)
        With clsEagle
            If _IsIndividual Then
                .讀人物(_MasterID)
                iCompanyID = 0
                fcbFieldName.SelectedValue = 0
                txtSupplierCode.Text = .psGivenName
                dcbSupplierName.Text = .psFullName
                dcbSupplierBranch.ResetText()
                txtRegistrationNo.Text = .psIdentityNo
                txtSupplierNote.Text = .ptPersonNote
                bDisconCompanyPerson = .pbDisconPerson
            Else
                .讀公司(_MasterID)
                iCompanyID = _MasterID
                fcbFieldName.SelectedValue = .piFieldID
                txtSupplierCode.Text = .psCompanyCode
                dcbSupplierName.Text = .psCompanyName
                dcbSupplierBranch.Text = .psCompanyBranch
                txtRegistrationNo.Text = .psRegistrationNo
                txtSupplierNote.Text = .ptCompanyNote
                tCompanyNote = .ptCompanyNote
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

    ''' <summary>
    ''' True when the name is blank, or when place, web site and email are all empty after trimming;
    ''' any one of the three is enough, so a name with only an email passes.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If dcbSupplierName.IsBlank Or _
        (Trim(txtPlace.Text) = "" And Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "") Then
            Return True
        Else : Return False
        End If
    End Function

    ''' <summary>
    ''' Sets the action buttons from the held supplier ID, and does nothing while fields are being
    ''' filled or reset or before Load finishes. For a new entry, only Add can be on, and only
    ''' without data errors and without a discontinued company or person. For a saved supplier,
    ''' Correct follows fxDataError, Delete is on because use is checked at click time, Add is off,
    ''' and In Charge is enabled for RIGHT_CONTACT of 3 or more.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If iSupplierID <= 0 Then
                btnIncharge.Enabled = False
                If fxDataError() Or bDisconCompanyPerson Then
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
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

End Class
