''' <summary>
''' Customer Query: the customer list filtered by field, country and name (discontinued on request), in the
''' Particular, Location or Contact view, with the persons in charge of the chosen customer and a
''' Group Email of the listed customers.
''' </summary>
Public Class frmCustomerQuery

    ''' <summary>
    ''' clsEagle and clsMDI need the connection settings that sbrApplyConfig copies onto them, so
    ''' sbrApplyConfig must run before anything that loads data or reads help text.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Holds the Name of the view radio button that last became checked. batShowColumn_Translate
    ''' matches it against "radParticular", "radLocation" and "radContact". Any other value leaves
    ''' the column style unchanged.
    ''' </summary>
    Private sRadioButton As String

    ''' <summary>
    ''' bNotInitialize stays False until Form Load has done the first load, so the change handlers
    ''' ignore events fired while controls fill. bReset is True only inside btnReset_Click.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bReset As Boolean
    ''' <summary>
    ''' These two fields serve only as the loop variables of sbrControlSetting and sbrScanControl.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control


    ''' <summary>
    ''' Has an effect only in design mode, where the title bar shows the selected field ID and the
    ''' current row's company ID for checking the filters.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "FieID: " & CInt(Me.fcbFieldWithCustomer.SelectedValue) & "  ComID: " & Me.grdCustomer.piCompanyID
        End If
    End Sub

    ''' <summary>
    ''' Besides the connection settings, this fills both filter combo boxes through LoadDataSet.
    ''' Their change events during that load are ignored because bNotInitialize is still False.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            'START Connection
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY

            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            'END Connection
            If CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic")) And mdiBusinessSuite2.RIGHT_CONTACT >= 3 Then
                Me.lnkGroupEmail.Visible = True
            Else
                Me.lnkGroupEmail.Visible = False
            End If
        End With
        With clsMDI
            'START Connection
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD

            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
            'END Connection
        End With

        With Me.fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        With Me.fcbCountryWithCustomer
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .LoadDataSet()
        End With

        ' The customer grid is only set up here, limited to this organisation and starting in the
        ' Particular column style. Its rows are loaded later, in Form Load.
        With Me.grdCustomer
            .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
            .CaptionText = clsEagle.譯句子("Customer: ")
        End With
        ' No company is chosen yet. batLoad_grdInchargeByCustomer sets the company filter for each
        ' customer before loading.
        With Me.grdIncharge
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
            .FindByMasterORGANIZATION_IDs = -2
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
            .CaptionText = clsEagle.譯句子("Person In Charge: ")
        End With

    End Sub

    ''' <summary>
    ''' Walks the top-level controls. sbrScanControl goes into a child collection only when the
    ''' control's exact type is listed in clsMDI.ContainerType, so a type derived from a listed
    ''' container is not descended into.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The tooltip is the help text found by form name and control name, passed through 譯句子
            ' before it is set.
            Me.ToolTip1.SetToolTip(ctlAllControl, _
                 clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub

    ''' <summary>
    ''' The order matters. The customers are loaded and filtered before sbrToText_CustomerGrid reads
    ''' the current row, and the persons in charge are loaded for that row's company.
    ''' </summary>
    Private Sub frmCustomerQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' The first load leaves discontinued customers out, as the unchecked checkbox says.
        Call Me.batLoad_grdCustomerByDiscon()
        Call Me.batView_grdCustomerByFieldCountryName()
        Call Me.sbrToText_CustomerGrid()
        Call Me.batLoad_grdInchargeByCustomer()

        ' Set only after the first load, so the change handlers do nothing during Load.
        Me.bNotInitialize = True
        Call Me.sbrDataGuard()
        Call Me.sbrVariable()
    End Sub

    ''' <summary>
    ''' Removes this form's name from the shared list of open forms kept on mdiBusinessSuite2.
    ''' </summary>
    Private Sub frmCustomerQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Reacts to a row change only outside a grid load, so the captions and persons in charge
    ''' follow the row the user moves to, not rows passing during LoadCustomer.
    ''' </summary>
    Private Sub grdCustomer_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomer.CurrentCellChanged
        If Me.grdCustomer.NotLoadDataSet And bNotInitialize Then
            Call Me.sbrToText_CustomerGrid()
            Call Me.batLoad_grdInchargeByCustomer()
            Call Me.sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Serves both the field and the country combo box. A SelectedValue that is not numeric is
    ''' skipped, as are events during a combo load or a reset.
    ''' </summary>
    Private Sub fcbFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged, fcbCountryWithCustomer.SelectedIndexChanged
        Dim fcbFilter As FieldComboBox = CType(sender, FieldComboBox)
        If IsNumeric(fcbFilter.SelectedValue) And fcbFilter.NotLoadDataSet And bNotInitialize And Not Me.bReset Then
            Call Me.batRefilter()
            Call Me.sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' The filter runs on each keystroke, so the grid narrows while the user types.
    ''' </summary>
    Private Sub txtSearchCustomerNameBranch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchCustomerNameBranch.TextChanged
        If bNotInitialize And Not Me.bReset Then
            Call Me.batRefilter()
        End If
    End Sub

    ''' <summary>
    ''' Discontinued customers are chosen when the data is loaded, not through the view, so the grid
    ''' is reloaded first and then the view filters are applied again.
    ''' </summary>
    Private Sub chkDisconCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconCustomer.CheckedChanged
        If bNotInitialize And Not Me.bReset Then
            Call Me.batLoad_grdCustomerByDiscon()
            Call Me.batRefilter()
        End If
    End Sub

    ''' <summary>
    ''' Only the persons-in-charge grid depends on this checkbox, so the customer grid is left as it
    ''' is.
    ''' </summary>
    Private Sub chkShowDisconPerson_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconPerson.CheckedChanged
        If bNotInitialize And Not Me.bReset Then
            Call Me.batLoad_grdInchargeByCustomer()
        End If
    End Sub

    Private Sub radCustomerView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radParticular.CheckedChanged, radContact.CheckedChanged, radLocation.CheckedChanged
        If Me.bNotInitialize Then
            ' Only the button gaining the check acts, so a view switch reloads once.
            If CType(sender, System.Windows.Forms.RadioButton).Checked Then
                Me.sRadioButton = CType(sender, System.Windows.Forms.RadioButton).Name
                Call Me.batShowColumn_Translate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The email dialog gets the same field, country, name and discontinued settings as the grids,
    ''' so it covers the customers the form is filtering for.
    ''' </summary>
    Private Sub lnkGroupEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGroupEmail.LinkClicked

        With New frmGroupEmail
            .Icon = Me.Icon
            .reMaster = frmGroupEmail.eMaster.Customer

            'ID
            .riFieldID = Me.fcbFieldWithCustomer.SelectedValue()
            .riCountryID = Me.fcbCountryWithCustomer.SelectedValue()
            .rsCompanyNameBranch = Me.txtSearchCustomerNameBranch.Text.Trim()
            .rsFullName = ""
            ' The email list uses the same discontinued filters as the two grids.
            .rbDisconBnkSupCusOrg = Me.chkShowDisconCustomer.Checked
            .rbDisconPerIchEmp = Me.chkShowDisconPerson.Checked
            .rbAllOrganization = False

            .ShowDialog()
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Nothing changes when the dialog returns an empty rsNewText. Otherwise the affected control
    ''' is renamed and clsEagle picks up the translation dataset again. When rbReverse is True, the
    ''' grid columns and every control are translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then

                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    Call Me.batShowColumn_Translate()
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If

            End If

            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The form name is used as both help keys, so this shows the help for the whole form.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            Call Me.clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = Me.clsEagle.psHelpTipTitle
            .txtHelpNote.Text = Me.clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the customers with the discontinued filter taken from the checkbox.
    ''' </summary>
    Private Sub batLoad_grdCustomerByDiscon()
        With Me.grdCustomer
            If Me.chkShowDisconCustomer.Checked Then
                .FindByDisconCustomer = CustomerGrid.eBoolean.Yes
            Else
                .FindByDisconCustomer = CustomerGrid.eBoolean.No
            End If
            .LoadCustomer()
        End With
    End Sub

    ''' <summary>
    ''' Copies the current field, country and name filters onto the customer grid view.
    ''' </summary>
    Private Sub batView_grdCustomerByFieldCountryName()
        With Me.grdCustomer
            .ViewByFieldID = Me.fcbFieldWithCustomer.SelectedValue
            .ViewByCountryID = Me.fcbCountryWithCustomer.SelectedValue
            .ViewByCompanyNameBranch = Me.txtSearchCustomerNameBranch.Text
        End With
    End Sub

    ''' <summary>
    ''' The view filters are applied first, because sbrToText_CustomerGrid reads whichever row is
    ''' current under them. The persons in charge then follow that row, and the guard runs last on
    ''' the new row count.
    ''' </summary>
    Private Sub batRefilter()
        Call Me.batView_grdCustomerByFieldCountryName()
        Call Me.sbrToText_CustomerGrid()
        Call Me.batLoad_grdInchargeByCustomer()
        Call Me.sbrDataGuard()
    End Sub

    ''' <summary>
    ''' Reloads the persons in charge of the current customer's company, honouring Show Left.
    ''' </summary>
    Private Sub batLoad_grdInchargeByCustomer()
        With Me.grdIncharge
            ' A company ID of 0 is not passed on; -1 finds nobody.
            If Me.grdCustomer.piCompanyID = 0 Then
                .FindByCompanyID = -1
            Else
                .FindByCompanyID = Me.grdCustomer.piCompanyID
            End If

            If Me.chkShowDisconPerson.Checked() Then
                .FindByDisconPerson = InchargeGrid.eBoolean.Yes
            Else
                .FindByDisconPerson = InchargeGrid.eBoolean.No
            End If

            .LoadIncharge()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the customer grid in the column style of the chosen view, then reapplies the filters and
    ''' the row position.
    ''' </summary>
    Private Sub batShowColumn_Translate()
        ' The grid is reloaded even when sRadioButton matches no case, so the filters and
        ' discontinued setting are still applied.
        With Me.grdCustomer
            Select Case Me.sRadioButton
                Case "radParticular"
                    .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = CustomerGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = CustomerGrid.eGridStyle.Contact_Auto
            End Select
            Call Me.batLoad_grdCustomerByDiscon()
            Call Me.batView_grdCustomerByFieldCountryName()

            ' The current row index is set only when the grid shows rows, because an empty view
            ' has no row to select.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End If

            Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        End With
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' While bReset is True the change handlers skip their work, so the reload runs once, at
        ' the end.
        Me.bReset = True

        ' Each assignment below can raise a change handler. Those handlers check bReset, so none
        ' of them reloads on its own.
        Me.chkShowDisconCustomer.Checked = False
        Me.chkShowDisconPerson.Checked = False
        Me.fcbFieldWithCustomer.SelectedValue = 0
        Me.fcbCountryWithCustomer.SelectedValue = 0
        Me.txtSearchCustomerNameBranch.ResetText()

        ' The reload and refilter run once, after all the filters are cleared. batRefilter also
        ' reloads the persons in charge for the new current customer.
        Call Me.batLoad_grdCustomerByDiscon()
        Call Me.batRefilter()

        Me.bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' TransferToVariable copies the current row into the ps fields before they are read. With the
    ''' name Alpha and the branch Central, the caption reads "Customer: Alpha (Central)", and only
    ''' the prefix goes through 譯句子.
    ''' </summary>
    Private Sub sbrToText_CustomerGrid()
        With Me.grdCustomer
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Customer: ") & .psCompanyName & " (" & .psCompanyBranch & ")"
            Me.grdIncharge.CaptionText = clsEagle.譯句子("Person In Charge in ") & .psCompanyName & " (" & .psCompanyBranch & ")"
        End With
    End Sub

    ''' <summary>
    ''' The Group Email link is enabled only while the customer grid shows at least one row.
    ''' </summary>
    Private Sub sbrDataGuard()
        lnkGroupEmail.Enabled = Me.grdCustomer.VisibleRowCount > 0
    End Sub
End Class
