' Supplier query form that filters a supplier grid by field, country, name or branch text and a
' discontinued flag, and lists the persons in charge of the supplier row currently selected. Load
' first sets up connections, combos and grids through sbrApplyConfig, then loads suppliers, sets
' the view filters, fills the captions and loads the in-charge grid. The field, country, name and
' discontinued-supplier handlers repeat that chain in the same order, then enable or disable the
' group email link. Two flags gate the events: bNotInitialize stays False until Load ends, and
' bReset is True while btnReset changes the filter controls.
Imports System.ComponentModel
Public Class frmSupplierQuery

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Name of the radio button last checked; batShowColumn_Translate matches it against
    ''' "radParticular", "radLocation" and "radContact". While it is Nothing, no case matches and
    ''' the grid keeps its current column style.
    ''' </summary>
    Private sRadioButton As String

    ''' <summary>
    ''' False until the end of Load, so grid cell and radio events raised while the form is filling
    ''' in are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True only inside btnReset_Click, so the programmatic changes there do not each set off a
    ''' full reload through their own handlers.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' Used as the loop variable while sbrControlSetting walks the form's top-level controls.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control


    ''' <summary>
    ''' Only in design mode: the title bar shows the selected field ID, as CInt of the combo's
    ''' SelectedValue.
    ''' </summary>
    Private Sub sbrVariable()
        'Option Setting
        '=============================================
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "FieID: " & CInt(Me.fcbFieldWithSupplier.SelectedValue)
        End If
    End Sub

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

        With Me.fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        With Me.fcbCountryWithSupplier
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .LoadDataSet()
        End With

        With Me.grdSupplier
            .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
            .CaptionText = clsEagle.譯句子("Supplier: ")
        End With
        With Me.grdIncharge
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
            .FindByMasterORGANIZATION_IDs = InchargeGrid.eORGANIZATION_ID.All
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
            .CaptionText = clsEagle.譯句子("Person In Charge: ")


        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip on the given control from clsMDI.載幫助, keyed by form name and control name. It
    ''' then recurses into child controls, but only for controls whose type is listed in
    ''' clsMDI.ContainerType, so other controls' children get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, _
                 clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub

    Private Sub frmSupplierQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs first, because the tooltip scan needs clsMDI's HelpTipDataSet and the grids need
        ' their organization and column settings before LoadSupplier.
        Call sbrApplyConfig()

        '==========================
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        With Me.grdSupplier
            ' The first load leaves out discontinued suppliers, whatever the checkbox shows.
            .FindByDisconSupplier = SupplierGrid.eBoolean.No
            .LoadSupplier()

            Call Me.batView_grdSupplierByFieldCountryName()
            Call Me.sbrToText_SupplierGrid()

        End With

        Call Me.batLoad_grdInchargeBySupplier()

        ' Set only after all loading, so CurrentCellChanged and radio events fired by the first
        ' load do nothing.
        Me.bNotInitialize = True
        Call Me.sbrVariable()
    End Sub

    Private Sub frmSupplierQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's name out of the shared list of open forms when it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub grdSupplier_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSupplier.CurrentCellChanged
        ' Acts only after initialization, and only when the grid's NotLoadDataSet is true. Moving
        ' to another supplier row updates the captions and the in-charge list for that row.
        If Me.grdSupplier.NotLoadDataSet And bNotInitialize Then
            Call Me.batView_grdSupplierByFieldCountryName()
            Call Me.sbrToText_SupplierGrid()
            Call Me.batLoad_grdInchargeBySupplier()

            Call Me.sbrVariable()
        End If
    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        ' SelectedValue must be numeric, so non-numeric values such as Nothing are skipped. The
        ' handler also waits for the combo's NotLoadDataSet flag and stays silent during a reset.
        If IsNumeric(Me.fcbFieldWithSupplier.SelectedValue) And Me.fcbFieldWithSupplier.NotLoadDataSet And Not Me.bReset Then
            Call Me.batView_grdSupplierByFieldCountryName()
            Call Me.sbrToText_SupplierGrid()
            Call Me.batLoad_grdInchargeBySupplier()
            Call Me.sbrDataGuard()

            Call Me.sbrVariable()
        End If
    End Sub

    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryWithSupplier.SelectedIndexChanged
        If IsNumeric(Me.fcbCountryWithSupplier.SelectedValue) And Me.fcbCountryWithSupplier.NotLoadDataSet And Not Me.bReset Then
            Call Me.batView_grdSupplierByFieldCountryName()
            Call Me.sbrToText_SupplierGrid()
            Call Me.batLoad_grdInchargeBySupplier()
            Call Me.sbrDataGuard()

            Call Me.sbrVariable()
        End If
    End Sub

    Private Sub chkDisconSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconSupplier.CheckedChanged
        If Not Me.bReset Then
            ' The discontinued flag changes which rows are loaded, so the supplier grid is
            ' reloaded before the view filters are set again.
            Call Me.batLoad_grdSupplierByDiscon()
            Call Me.batView_grdSupplierByFieldCountryName()
            Call Me.sbrToText_SupplierGrid()
            Call Me.batLoad_grdInchargeBySupplier()
            Call Me.sbrDataGuard()
        End If
    End Sub

    Private Sub chkShowDisconPerson_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconPerson.CheckedChanged
        If Not Me.bReset Then
            ' Only the in-charge grid depends on this box, so the supplier grid is left alone.
            Call Me.batLoad_grdInchargeBySupplier()
        End If
    End Sub

    Private Sub radSupplierView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radParticular.CheckedChanged, radContact.CheckedChanged, radLocation.CheckedChanged
        If Me.bNotInitialize Then
            ' CheckedChanged fires on the button losing its check as well as on the one gaining
            ' it. Only the newly checked one acts, so a switch causes one reload.
            If CType(sender, System.Windows.Forms.RadioButton).Checked Then
                Me.sRadioButton = CType(sender, System.Windows.Forms.RadioButton).Name
                Call Me.batShowColumn_Translate()
            End If
        End If
    End Sub

    Private Sub txtSearchSupplierName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchSupplierNameBranch.TextChanged
        If Not Me.bReset Then
            Call Me.batView_grdSupplierByFieldCountryName()
            Call Me.sbrToText_SupplierGrid()
            Call Me.batLoad_grdInchargeBySupplier()
            Call Me.sbrDataGuard()
        End If
    End Sub

    Private Sub lnkGroupEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGroupEmail.LinkClicked

        ' The dialog is built from the current filter state so it works on the same set of
        ' suppliers and persons. It is disposed explicitly, because a form shown with ShowDialog
        ' is not disposed when it closes.
        With New frmGroupEmail
            .Icon = Me.Icon
            .reMaster = frmGroupEmail.eMaster.Supplier

            'ID
            .riFieldID = Me.fcbFieldWithSupplier.SelectedValue()
            .riCountryID = Me.fcbCountryWithSupplier.SelectedValue()
            .rsCompanyNameBranch = Me.txtSearchSupplierNameBranch.Text.Trim()
            .rsFullName = ""
            .rbDisconBnkSupCusOrg = Me.chkShowDisconSupplier.Checked
            .rbDisconPerIchEmp = Me.chkShowDisconPerson.Checked
            .rbAllOrganization = False

            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means no label was changed, so nothing is reapplied.
            If .rsNewText <> "" Then

                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                ' Resets clsEagle.Translate to the shared TRANSLATE_DATASET after the label
                ' change.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                ' When rbReverse is set, the supplier grid is reloaded with its columns and the
                ' whole form is processed again with the dataset.
                If .rbReverse = True Then
                    Call Me.batShowColumn_Translate()
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If

            End If

            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            ' Help is looked up with the form name as both keys, so the form itself, not one
            ' control, supplies the title and note shown.
            Call Me.clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = Me.clsEagle.psHelpTipTitle
            .txtHelpNote.Text = Me.clsEagle.psHelpTipNote

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batLoad_grdSupplierByDiscon()
        With Me.grdSupplier
            If Me.chkShowDisconSupplier.Checked Then
                .FindByDisconSupplier = SupplierGrid.eBoolean.Yes
            Else
                .FindByDisconSupplier = SupplierGrid.eBoolean.No
            End If
            .LoadSupplier()
        End With
    End Sub

    Private Sub batView_grdSupplierByFieldCountryName()
        With Me.grdSupplier
            .ViewByFieldID = Me.fcbFieldWithSupplier.SelectedValue
            .ViewByCountryID = Me.fcbCountryWithSupplier.SelectedValue
            .ViewByCompanyNameBranch = Me.txtSearchSupplierNameBranch.Text
        End With
    End Sub

    Private Sub batLoad_grdInchargeBySupplier()
        With Me.grdIncharge
            ' A supplier ID of 0 is passed to the in-charge grid as -1 instead.
            If Me.grdSupplier.piSupplierID = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = Me.grdSupplier.piSupplierID
            End If

            If Me.chkShowDisconPerson.Checked() Then
                .FindByDisconPerson = InchargeGrid.eBoolean.Yes
            Else
                .FindByDisconPerson = InchargeGrid.eBoolean.No
            End If

            .LoadIncharge()
        End With


    End Sub

    Private Sub batShowColumn_Translate()
        With Me.grdSupplier
            If Me.chkShowDisconSupplier.Checked Then
                .FindByDisconSupplier = SupplierGrid.eBoolean.Yes
            Else
                .FindByDisconSupplier = SupplierGrid.eBoolean.No
            End If

            Select Case Me.sRadioButton
                Case "radParticular"
                    .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = SupplierGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = SupplierGrid.eGridStyle.Contact_Auto
            End Select
            .LoadSupplier()
            Call Me.batView_grdSupplierByFieldCountryName()

            ' Skipped when no rows are visible. Otherwise CurrentRowIndex is set from
            ' clsNebula.修超出為正整數, given RowIndex and the last valid index: for 5 rows that bound is
            ' 4.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End If

            Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)


        End With
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Each assignment below raises its control's change event. The flag makes those handlers
        ' do nothing, and the same load chain then runs once at the end.
        Me.bReset = True

        Me.chkShowDisconSupplier.Checked = False
        Me.chkShowDisconPerson.Checked = False
        ' Value 0 is used for both combos on reset.
        Me.fcbFieldWithSupplier.SelectedValue = 0
        Me.fcbCountryWithSupplier.SelectedValue = 0
        Me.txtSearchSupplierNameBranch.ResetText()

        Call Me.batLoad_grdSupplierByDiscon()
        Call Me.batView_grdSupplierByFieldCountryName()
        Call Me.sbrToText_SupplierGrid()
        Call Me.batLoad_grdInchargeBySupplier()
        Call Me.sbrDataGuard()

        Me.bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrToText_SupplierGrid()
        With Me.grdSupplier
            ' TransferToVariable must run first, because psCompanyName and psCompanyBranch are
            ' read from it for both captions. For a current row named X in branch Y, the supplier
            ' caption ends in "X (Y)".
            .TransferToVariable()
            Me.grdSupplier.CaptionText = clsEagle.譯句子("Supplier: ") & Me.grdSupplier.psCompanyName & " (" & Me.grdSupplier.psCompanyBranch & ")"
            Me.grdIncharge.CaptionText = clsEagle.譯句子("Person In Charge in ") & Me.grdSupplier.psCompanyName & " (" & Me.grdSupplier.psCompanyBranch & ")"

        End With

    End Sub

    ''' <summary>
    ''' The group email link is enabled only while the supplier grid shows at least one row.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Me.grdSupplier.VisibleRowCount = 0 Then
            lnkGroupEmail.Enabled = False
        Else
            lnkGroupEmail.Enabled = True
        End If

    End Sub
End Class
