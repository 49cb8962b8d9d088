''' <summary>
''' A query form that lists material purchases in grdMaterialBuy, filtered by date range, field,
''' supplier, purchase number, category, material and payment-done state. Load pushes connection and
''' translation settings into the helper objects and sets up each filter combo. It then fills the
''' grid once and only afterwards sets bNotInitialize, so change events raised during setup are
''' ignored. Each filter handler funnels into
''' batReloadView_grdMaterialBuyByPeriodSupplierMaterialID, which copies the current control values
''' into the grid's Find criteria, reloads it and reapplies the View filters. The flags
''' bFieldSelect, bCategorySelect, bPeriodChange and bReset make nested change events exit while one
''' handler is adjusting other controls.
''' </summary>
Public Class frmMaterialBuyQuery

#Region " Windows Form Designer generated Code "

    ''' <summary>
    ''' Builds only the designer controls; all data loading waits for the Load event.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' 此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

#End Region

    ''' <summary>
    ''' Receives server, database and translation settings in sbrApplyOption, and later supplies
    ''' translated captions, tooltips and help text.
    ''' </summary>
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' Used here only to turn DATA_PERIOD into its start and end dates.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Given the same connection settings plus the help-tip dataset; supplies tooltip help, the
    ''' list of container types to scan, and whole-form translation.
    ''' </summary>
    Private clsMDI As New clsMDIClass()

    ''' <summary>
    ''' Becomes True only at the end of Load; handlers that test it ignore events raised while setup
    ''' assigns dates, checkboxes and the period.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' The period handler writes both date pickers and then reloads once itself.
    ''' </summary>
    Private bPeriodChange As Boolean   'Cause change selectedValue and Date while PeriodChange
    ''' <summary>
    ''' True while the field handler rebuilds the supplier combo; the supplier handler fired by that
    ''' rebuild exits instead of reloading on its own.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' True while the category handler resets and narrows the material combo, so the material
    ''' handler skips its reload until the category handler's single reload.
    ''' </summary>
    Private bCategorySelect As Boolean
    ''' <summary>
    ''' True for the whole of btnReset_Click; the combo, period and date handlers exit while it is
    ''' set, and the reset does one reload at its end.
    ''' </summary>
    Private bReset As Boolean

    ''' <summary>
    ''' Serves as the loop variable in sbrControlSetting.
    ''' </summary>
    Private ctlForm As Control
    ''' <summary>
    ''' Loop variable shared by every recursive sbrScanControl call; each iteration reassigns it
    ''' from the loop's own enumerator, so the value left by an inner call is not reused.
    ''' </summary>
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

#Region "Title of Form & VariableSetting & DataGuard"

    ''' <summary>
    ''' Only when mdiBusinessSuite2.DESIGN is set, puts the selected buy, supplier and material
    ''' values in the title bar; handlers call it last so the title reflects their changes.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then

            Me.Text = "BuyInst: " & Me.fcbBuyNo.SelectedValue & "  Cus: " & Me.fcbSupplierWithBuy.SelectedValue & "  Prd: " & Me.fcbMaterialNameNo.SelectedValue

        End If

    End Sub

    ''' <summary>
    ''' Must run before sbrApplyConfig, whose grid caption is translated through clsEagle. Setting
    ''' the date pickers here raises ValueChanged, which the date handler ignores because
    ''' bNotInitialize is still False.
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

        With Me.pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        Me.dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        Me.dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' Each combo receives its criteria (organization, company or item group, done flag) before
    ''' LoadDataSet, so it loads only matching rows. Supplier and buy-number lists start with
    ''' not-done records only, and buy numbers are limited to the data period.
    ''' </summary>
    Private Sub sbrApplyConfig()

        Me.dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        Me.dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With Me.fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With Me.fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With Me.fcbSupplierWithBuy
            .DisplayField = FieldComboBox.eField.SupplierWithBuy
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithBuy
            .LoadDataSet()

            .ViewOrSupplierIDZero = True
        End With

        With Me.fcbMaterialNameNo
            .DisplayField = FieldComboBox.eField.Material
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Material
            .LoadDataSet()

            .ViewOrMaterialIDZero = True
        End With

        With Me.fcbBuyNo
            .DisplayField = FieldComboBox.eField.BuyNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BuyNo
            .LoadDataSet()
            .ViewOrBuyInstIDZero = True
            ' Matches batView_fcbBuyNo_BySupplier, which uses -2 whenever the supplier value is 0,
            ' the starting selection.
            .ViewBySupplierID = -2
        End With

        ' The grid gets its criteria here but is not loaded; the first reload in Load replaces
        ' these dates with the picker values.
        With Me.grdMaterialBuy
            .ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuyQuery_Auto

            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByBuyPaymentDone = MaterialBuyGrid.eBoolean.No

            .FindFromBuyDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillBuyDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

            .CaptionText = clsEagle.譯句子("Material Buy: ")

            .ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuyQuery_Auto
        End With

    End Sub

    ''' <summary>
    ''' Nested controls are reached only through containers whose type is listed in
    ''' clsMDI.ContainerType.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Looks up help by form name and control name, translates it and uses it as the
            ' tooltip.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Recurses only into controls whose exact runtime type appears in
            ' clsMDI.ContainerType.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Order matters: settings first, then combo and grid setup, tooltips and translation, then one
    ''' grid fill, and only then bNotInitialize = True.
    ''' </summary>
    Private Sub frmMaterialBuyQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyOption()

        Call sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        fcbBuyNo.ViewBySupplierID = -2

        Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
        bNotInitialize = True
        Call sbrVariable()

    End Sub

    Private Sub frmMaterialBuyQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Drops this form's name from the shared open-forms list held by mdiBusinessSuite2.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    ''' <summary>
    ''' Acts only on a numeric value from a combo whose data set is loaded. Rebuilding the supplier
    ''' list resets the supplier to 0, the buy-number list is re-pointed, and the grid reloads once.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If IsNumeric(Me.fcbFieldWithSupplier.SelectedValue) And (Me.fcbFieldWithSupplier.NotLoadDataSet = True) Then
            If bReset = True Then Exit Sub
            Me.bFieldSelect = True

            Call batReloadView_fcbSupplierWithBuyByPaidField()
            Call batView_fcbBuyNo_BySupplier()

            Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()

            Me.bFieldSelect = False
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' The grid reloads before the buy-number list is re-pointed. Setting fcbBuyNo to 0 can fire
    ''' its handler, which sets the grid's buy filter to 0.
    ''' </summary>
    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithBuy.SelectedIndexChanged
        If IsNumeric(Me.fcbSupplierWithBuy.SelectedValue) And (Me.fcbSupplierWithBuy.NotLoadDataSet = True) Then
            If Me.bFieldSelect Then Exit Sub
            If bReset = True Then Exit Sub
            Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            Call batView_fcbBuyNo_BySupplier()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Narrows the grid's view to this buy number without reloading data from the database.
    ''' </summary>
    Private Sub fcbBuyNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbBuyNo.SelectedIndexChanged
        If IsNumeric(Me.fcbBuyNo.SelectedValue) And (Me.fcbBuyNo.NotLoadDataSet = True) Then
            If bReset = True Then Exit Sub
            grdMaterialBuy.ViewByBuyInstID = Me.fcbBuyNo.SelectedValue
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Returns the material combo to its first entry, limits it to the chosen category, and selects
    ''' value 0 when a specific category (&gt; 0) is chosen. The bCategorySelect flag holds back the
    ''' material handler until a single reload here.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        If IsNumeric(Me.fcbCategoryWithMaterial.SelectedValue) And (Me.fcbCategoryWithMaterial.NotLoadDataSet = True) Then
            If bReset = True Then Exit Sub
            Me.bCategorySelect = True
            With Me.fcbMaterialNameNo
                ' The guard skips the assignment when the index is already 0, or -1 with nothing
                ' selected.
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByCategoryID = Me.fcbCategoryWithMaterial.SelectedValue
                If Me.fcbCategoryWithMaterial.SelectedValue > 0 Then .SelectedValue = 0
            End With
            batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            Me.bCategorySelect = False
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged
        If IsNumeric(Me.fcbMaterialNameNo.SelectedValue) And (Me.fcbMaterialNameNo.NotLoadDataSet = True) Then
            If Me.bCategorySelect Then Exit Sub
            If bReset = True Then Exit Sub
            batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' The typed text goes straight into the grid's name/number view filter on each key release,
    ''' with no reload.
    ''' </summary>
    Private Sub fcbMaterialNameNo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbMaterialNameNo.KeyUp
        If bNotInitialize = True And bReset = False Then
            With Me.grdMaterialBuy
                .ViewByMaterialNameNo = Me.fcbMaterialNameNo.Text
            End With
        End If
    End Sub

    ''' <summary>
    ''' Copies the period's pyDateFrom and pyDateTill into the pickers; bPeriodChange makes both
    ''' ValueChanged events skip, then one reload uses both new dates.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize = True And bReset = False Then
            bPeriodChange = True
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            bPeriodChange = False
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than Till, comparing dates only. For example, moving From to the 15th
    ''' while Till is the 10th sets Till to the 15th. The ValueChanged raised by that correction
    ''' finds the dates in order and runs its own reload.
    ''' </summary>
    Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize = True And bPeriodChange = False And bReset = False Then
            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteDateFrom" Then
                If System.DateTime.Compare(dteDateFrom.Value.Date, dteDateTill.Value.Date) > 0 Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteDateTill" Then
                If System.DateTime.Compare(dteDateFrom.Value.Date, dteDateTill.Value.Date) > 0 Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Switches the supplier and buy-number lists between done and not-done records and reloads
    ''' both. It then re-points buy numbers at the current supplier and reloads the grid with the
    ''' same done flag.
    ''' </summary>
    Private Sub chkBuyClear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBuyPaymentDone.CheckedChanged
        If bNotInitialize = True Then

            Call batReloadView_fcbSupplierWithBuyByPaidField()

            With fcbBuyNo
                If chkBuyPaymentDone.Checked = True Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If

                .DisplayField = FieldComboBox.eField.BuyNo
                .LoadDataSet()
            End With

            Call batView_fcbBuyNo_BySupplier()
            Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' The checkbox has effect only through the supplier criterion set in the grid reload.
    ''' </summary>
    Private Sub chkAllSupplier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSupplier.CheckedChanged
        If bNotInitialize = True Then
            Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' An empty rsNewText means the dialog applied nothing. With rbReverse set, the grid column
    ''' style is reapplied and the whole form retranslated.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChange As New frmChangeLabel

        With frmChange
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Assigned again so clsEagle uses the current TRANSLATE_DATASET after the label
                ' change.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse = True Then
                    grdMaterialBuy.ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuyQuery_Auto
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            ' Loads help for this form into psHelpTipTitle and psHelpTipNote, which fill the
            ' dialog below.
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Reloads the supplier list with the done flag from the checkbox, returns it to the first
    ''' entry, then narrows it to the selected field.
    ''' </summary>
    Private Sub batReloadView_fcbSupplierWithBuyByPaidField()

        With fcbSupplierWithBuy
            If chkBuyPaymentDone.Checked = True Then
                .FindByDone = FieldComboBox.eBoolean.Yes
            Else
                .FindByDone = FieldComboBox.eBoolean.No
            End If

            .DisplayField = FieldComboBox.eField.SupplierWithBuy
            .LoadDataSet()
            If .SelectedIndex > 0 Then .SelectedIndex = 0

            .ViewByFieldID = Me.fcbFieldWithSupplier.SelectedValue
            ' A specific field (> 0) forces supplier value 0; field 0 leaves the selection from
            ' the step above.
            If Me.fcbFieldWithSupplier.SelectedValue > 0 Then .SelectedValue = 0

        End With
    End Sub

    ''' <summary>
    ''' Supplier 0 becomes -2 for the buy-number view, while any other value passes through
    ''' unchanged (supplier 17 gives 17). The buy number then returns to 0.
    ''' </summary>
    Private Sub batView_fcbBuyNo_BySupplier()

        With fcbBuyNo
            If Me.fcbSupplierWithBuy.SelectedValue = 0 Then
                .ViewBySupplierID = -2
            Else
                .ViewBySupplierID = Me.fcbSupplierWithBuy.SelectedValue
            End If

            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Find criteria are set before LoadMaterialBuy because they shape the loaded rows. View
    ''' filters are applied after it, since they narrow what is already loaded.
    ''' </summary>
    Private Sub batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()
        With Me.grdMaterialBuy
            .FindFromBuyDate = dteDateFrom.Value.Date
            .FindTillBuyDate = dteDateTill.Value.Date

            .FindByFieldID = Me.fcbFieldWithSupplier.SelectedValue

            ' Checked AllSupplier gives 0 whatever the combo shows. Otherwise supplier 0 gives -2
            ' and supplier 5 gives 5.
            If chkAllSupplier.Checked = True Then
                .FindBySupplierID = 0
            ElseIf Me.fcbSupplierWithBuy.SelectedValue = 0 Then
                .FindBySupplierID = -2
            Else
                .FindBySupplierID = Me.fcbSupplierWithBuy.SelectedValue
            End If

            .FindByMaterialID = Me.fcbMaterialNameNo.SelectedValue


            If chkBuyPaymentDone.Checked = True Then
                .FindByBuyPaymentDone = MaterialBuyGrid.eBoolean.Yes
            Else
                .FindByBuyPaymentDone = MaterialBuyGrid.eBoolean.No
            End If
            .LoadMaterialBuy()

            ' Moves the cursor to the last row whenever any rows are visible.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = (.RowCount - 1)
            .ViewByBuyInstID = fcbBuyNo.SelectedValue
            .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue

            .ViewByMaterialNameNo = fcbMaterialNameNo.Text
        End With
    End Sub

    ''' <summary>
    ''' bReset is set first so the change events raised by each reset below exit early. The lists
    ''' are then rebuilt and the grid reloaded once.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        bReset = True

        Me.chkBuyPaymentDone.Checked = False
        Me.chkAllSupplier.Checked = False
        Me.fcbFieldWithSupplier.SelectedValue = 0
        Me.fcbSupplierWithBuy.SelectedValue = 0
        Me.fcbBuyNo.SelectedValue = 0
        Me.fcbCategoryWithMaterial.SelectedValue = 0
        Me.fcbMaterialNameNo.SelectedValue = 0
        Me.fcbMaterialNameNo.ResetBox()

        With Me.pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        Me.dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        Me.dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        Call batReloadView_fcbSupplierWithBuyByPaidField()
        Call batView_fcbBuyNo_BySupplier()
        Call batReloadView_grdMaterialBuyByPeriodSupplierMaterialID()

        ' Cleared only after the final reload, so every reset above runs while it is True.
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
    End Sub
End Class
