' Queries material receive records and shows them in a grid, filtered by period, dates, field,
' supplier, material category, material, purchase number, receive number and two check boxes. On
' load, sbrApplyOption copies connection and translation settings into the helper classes and must
' run before sbrApplyConfig, which configures every combo box and the grid's initial filters. The
' grid is then loaded once through batReload_grdMaterialReceiveByPeriodSupplierMaterialID. After a
' filter changes, the handlers either reload the grid or only set one of its ViewBy properties,
' and then refresh the supplier label through sbrToText_MaterialReceiveGrid. The Boolean fields
' are shared guards that stop one change from cascading through other handlers into extra reloads.
Imports NebulaClassLibrary
Public Class frmMaterialReceiveQuery

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Private Class Declaration "
    ''' <summary>
    ''' Receives the server, login and translation settings in sbrApplyOption before any 譯句子 or 譯縮寫
    ''' call, and supplies the help title and note in cmnHelp_Click.
    ''' </summary>
    Private clsEagle As New EagleClass                        'Use to declare Eagle Class
    ''' <summary>
    ''' Used only to turn DATA_PERIOD into start and end dates for the pickers and for the combo-box
    ''' and grid date filters.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass 'Use to declare Nebula Class
    ''' <summary>
    ''' Supplies per-control help text, the ContainerType list used when scanning controls, and
    ''' whole-form translation through 翻譯表格所有物件.
    ''' </summary>
    Private clsMDI As New clsMDIClass                       'Use to declare MDI Class
#End Region

#Region "Private Variable Declaration"
    ''' <summary>
    ''' False until the last steps of frmMaterialReceiveQuery_Load, so the period, date, check-box
    ''' and material KeyUp handlers ignore the values that Load itself sets.
    ''' </summary>
    Private bNotInitialize As Boolean                        'Use to indicate the Form is not initialize yet
    ''' <summary>
    ''' True while pcbPeriod_SelectedIndexChanged writes both pickers, so their ValueChanged handler
    ''' neither clamps nor reloads, and the grid is loaded once.
    ''' </summary>
    Private bPeriodChange As Boolean                         'Use to indicate the PeriodComboBox has changed
    ''' <summary>
    ''' True while the field handler resets and re-filters the supplier box, so the supplier handler
    ''' skips its own reload for that change.
    ''' </summary>
    Private bFieldSelect As Boolean                         'Use to indicate the FieldComboBox has selected
    ''' <summary>
    ''' True while the category handler resets and re-filters the material box, so the material
    ''' handler skips its own reload.
    ''' </summary>
    Private bCategorySelect As Boolean                      'Use to indicate the FieldComboBox has selected
    ''' <summary>
    ''' Set by CurrentCellChanged so the MouseUp that ends the same click does not refresh a second
    ''' time; cleared by MouseUp and Leave.
    ''' </summary>
    Private bCellChange As Boolean                          'Use to indicate the Cell of the Grid has changed
    ''' <summary>
    ''' True for the whole of btnReset_Click; most handlers skip their reload while it is set, so a
    ''' reset ends in a single grid reload.
    ''' </summary>
    Private bReset As Boolean                               'Use to indicate the Button Reset have been click
    ''' <summary>
    ''' Loop variables for sbrControlSetting and sbrScanControl; recursion overwrites ctlContainer,
    ''' but each For Each keeps its own enumerator, so iteration order is unaffected.
    ''' </summary>
    Private ctlForm As System.Windows.Forms.Control
    Private ctlContainer As System.Windows.Forms.Control
#End Region

#Region "Private MDI Declaration"
    Private MDI As New mdiBusinessSuite2                    'Use to get the mdiForm as owner
#End Region

#Region "Private Sub Routine"
    ''' <summary>
    ''' When the DESIGN flag is on, writes the selected receive, purchase, supplier and material ids
    ''' into the title bar, so after each filter change the title shows the current selection.
    ''' </summary>
    Private Sub sbrVariable()
        'This is for Debug purpose
        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "RecInst: " & fcbReceiveNo.SelectedValue & _
                        "   PurInst: " & fcbPurchaseNo.SelectedValue & _
                        "  Sup: " & Me.fcbSupplierWithReceive.SelectedValue & _
                        "  Mat: " & Me.fcbMaterialNameNo.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Copies the shared settings from mdiBusinessSuite2 into clsEagle and clsMDI, then fills the
    ''' period list and sets the pickers to DATA_PERIOD.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME             'Apply ServerName from MDI Form into Eagle Class
            .Database = mdiBusinessSuite2.DATABASE                  'Apply Database from MDI Form into Eagle Class
            .UserID = mdiBusinessSuite2.USER_ID                     'Apply UserID from MDI Form into Eagle Class
            .Password = mdiBusinessSuite2.PASSWORD                  'Apply Password from MDI Form into Eagle Class
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET        'Apply Translate DataSet from MDI Form into Eagle Class
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME             'Apply ServerName from MDI Form into MDI Class
            .Database = mdiBusinessSuite2.DATABASE                  'Apply Database from MDI Form into MDI Class
            .UserID = mdiBusinessSuite2.USER_ID                     'Apply UserID from MDI Form into MDI Class
            .Password = mdiBusinessSuite2.PASSWORD                  'Apply Password from MDI Form into MDI Class
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        'Load the Period and display the data
        With pcbPeriod
            ' The list must be loaded before Text can select DATA_PERIOD; bNotInitialize is still
            ' False here, so the period handler ignores this change.
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        ' Assigning the pickers here raises their ValueChanged handler, which returns at once
        ' because bNotInitialize is False.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

    End Sub

    ''' <summary>
    ''' Sets the picker formats, gives each combo box its display mode and find filters before
    ''' LoadDataSet, and sets the grid's starting filters without loading it.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        'Build the Field Dataset and Display the Data
        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        'Build the Category Dataset and Display the Data
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        ' Filtered only by organization here; the field handler and
        ' batReloadView_fcbSupplierWithReceiveByClearField later narrow it with ViewByFieldID.
        With fcbSupplierWithReceive
            .DisplayField = FieldComboBox.eField.SupplierWithReceive
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.SupplierWithReceive
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        'Build the Item Dataset and Display the Data
        With fcbMaterialNameNo
            .DisplayField = FieldComboBox.eField.Material
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Material
            .LoadDataSet()
            .ViewOrMaterialIDZero = True
        End With

        'Display the Purchase with the Where condition
        With fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .LoadDataSet()
            .ViewOrPurchaseInstIDZero = True
        End With

        With fcbReceiveNo
            .DisplayField = FieldComboBox.eField.ReceiveNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.ReceiveNo
            .LoadDataSet()
            .ViewOrReceiveInstIDZero = True
        End With

        ' These find values only take effect when
        ' batReload_grdMaterialReceiveByPeriodSupplierMaterialID calls LoadMaterialReceive, which
        ' first overwrites the dates and purchase-clear flag from the pickers and check box.
        With grdMaterialReceive
            .ShowColumn = MaterialReceiveGrid.eGridStyle.MaterialReceiveQuery_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscrepancyInstID = -2
            .FindByPurchaseClear = MaterialReceiveGrid.eBoolean.No
            .FindFromReceiveDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillReceiveDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            ' Needs clsEagle.Translate, which sbrApplyOption sets beforehand.
            .CaptionText = clsEagle.譯句子("Material Receive: ")
            .ShowColumn = MaterialReceiveGrid.eGridStyle.MaterialReceiveQuery_Auto
        End With
    End Sub

    ''' <summary>
    ''' Starts the tooltip scan at the form's top-level controls; sbrScanControl handles nested
    ''' ones.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from the help text that 載幫助 returns for this form name and
    ''' control name, translated by 譯句子. It recurses only when the control's exact type is in
    ''' clsMDI.ContainerType, because Array.IndexOf compares Type objects, so a subclass of a listed
    ''' container is not entered.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        Dim ctlObject As System.Windows.Forms.Control = ctlAllControl

        Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlObject.Name)))

        If Array.IndexOf(clsMDI.ContainerType, ctlObject.GetType) >= 0 Then
            For Each ctlContainer In ctlObject.Controls
                sbrScanControl(ctlContainer)
            Next

        End If
        ctlObject = Nothing

    End Sub
#End Region

#Region " Private Sub Handle for docking and form database "
    ''' <summary>
    ''' The order matters: settings, then configuration, optional tooltips and translation, then
    ''' supplier-free purchase and receive lists, then the first grid load and label. bNotInitialize
    ''' is set last so nothing above triggers the guarded handlers.
    ''' </summary>
    Private Sub frmMaterialReceiveQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()                                            'Call the Sub Routine to apply the Option
        sbrApplyConfig()                                            'Set the Column for the DataGrid

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then                     'Check whether user want to use ToolTip
            sbrControlSetting()                                     'Call the Sub Routine to load the Help message
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)                      'Call the MDI Translation
        ' -1 is the value batView_fcbPurchaseNo_fcbReceiveNo_BySupplier uses when the supplier
        ' selection is 0, so both lists start unfiltered by supplier.
        Me.fcbPurchaseNo.ViewBySupplierID = -1
        Me.fcbReceiveNo.ViewBySupplierID = -1

        ' First grid load, built from the pickers and the current combo-box selections.
        batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
        sbrToText_MaterialReceiveGrid()
        bNotInitialize = True
        sbrVariable()
    End Sub


    Private Sub frmMaterialReceiveQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)        'Use to remove the Form_Name that store in the MDI Variable
    End Sub
#End Region

#Region "Private Sub Handle for Grid"
    ''' <summary>
    ''' Acts only while the grid's NotLoadDataSet is True; refreshes the supplier label for the new
    ''' current row and flags the change for MouseUp.
    ''' </summary>
    Private Sub grdMaterialReceive_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialReceive.CurrentCellChanged
        If grdMaterialReceive.NotLoadDataSet Then                               'DataGrid has no change to LoadMaterialReceive
            bCellChange = True
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Refreshes when a click did not change the current cell, for example a click on the row that
    ''' is already current.
    ''' </summary>
    Private Sub grdMaterialReceive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialReceive.MouseUp
        'If there is cell changes, ignore this MouseClick Event
        If bCellChange = False Then
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Clears the flag when focus leaves, so a stale True cannot swallow the first MouseUp after
    ''' focus returns.
    ''' </summary>
    Private Sub grdMaterialReceive_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialReceive.Leave
        bCellChange = False
    End Sub
#End Region

#Region "Private Sub Handle for FieldComboBox, CategoryComboBox and ItemNameNoComboBox"

    ''' <summary>
    ''' Requires a numeric value and NotLoadDataSet. Example: choosing field 5 moves the supplier
    ''' box to its first item, filters it by field 5 and sets it to 0, so purchase and receive get
    ''' ViewBySupplierID -1 and the reload sends FindByFieldID 5 and FindBySupplierID 0.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And _
           fcbFieldWithSupplier.NotLoadDataSet Then
            bFieldSelect = True
            With fcbSupplierWithReceive
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If fcbFieldWithSupplier.SelectedValue > 0 Then .SelectedValue = 0
            End With

            ' Runs even during a reset, so the purchase and receive lists follow the new supplier
            ' value.
            Call batView_fcbPurchaseNo_fcbReceiveNo_BySupplier()
            If bReset = False Then
                batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
                sbrToText_MaterialReceiveGrid()
            End If
            bFieldSelect = False
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Skipped while the field handler is changing this box, or during a reset; otherwise
    ''' re-filters purchase and receive and reloads the grid.
    ''' </summary>
    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithReceive.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithReceive.SelectedValue) And _
             fcbSupplierWithReceive.NotLoadDataSet And _
             bFieldSelect = False And _
             bReset = False Then

            Call batView_fcbPurchaseNo_fcbReceiveNo_BySupplier()

            batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Does not reload from the database; it only passes the purchase id to the grid's
    ''' ViewByPurchaseInstID and refreshes the label.
    ''' </summary>
    Private Sub fcbPurchaseNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPurchaseNo.SelectedIndexChanged
        If IsNumeric(fcbPurchaseNo.SelectedValue) And _
             fcbPurchaseNo.NotLoadDataSet And _
             bReset = False Then
            grdMaterialReceive.ViewByPurchaseInstID = CInt(fcbPurchaseNo.SelectedValue)
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Like the purchase handler, it only sets the grid's ViewByReceiveInstID without calling
    ''' LoadMaterialReceive.
    ''' </summary>
    Private Sub fcbReceiveNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbReceiveNo.SelectedIndexChanged
        If IsNumeric(fcbReceiveNo.SelectedValue) And _
             fcbReceiveNo.NotLoadDataSet And _
             bReset = False Then
            grdMaterialReceive.ViewByReceiveInstID = CInt(fcbReceiveNo.SelectedValue)
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the field handler for materials: it resets the material box, filters it by the
    ''' category and sets it to 0 when the category is above 0, then reloads unless a reset is
    ''' running.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And _
           fcbCategoryWithMaterial.NotLoadDataSet Then
            bCategorySelect = True
            With fcbMaterialNameNo
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                If fcbCategoryWithMaterial.SelectedValue > 0 Then .SelectedValue = 0
            End With
            If bReset = False Then
                batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
                sbrToText_MaterialReceiveGrid()
            End If
            bCategorySelect = False
            sbrVariable()
        End If


    End Sub

    ''' <summary>
    ''' Skipped while the category handler is changing this box, or during a reset; otherwise
    ''' reloads with the new FindByMaterialID.
    ''' </summary>
    Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged
      If IsNumeric(fcbMaterialNameNo.SelectedValue) And _
         fcbMaterialNameNo.NotLoadDataSet And _
         bCategorySelect = False And _
         bReset = False Then

            batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' On each key release, passes the typed text to the grid's ViewByMaterialNameNo without
    ''' reloading; inactive during load and reset.
    ''' </summary>
    Private Sub fcbMaterialNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbMaterialNameNo.KeyUp
        If bNotInitialize And _
           bReset = False Then
            With grdMaterialReceive
                .ViewByMaterialNameNo = fcbMaterialNameNo.Text
            End With
        End If
    End Sub

#End Region

#Region "Private Sub Handle for PeriodComboBox and DateTime Combination Box"
    'When the PeriodComboBox selected index changed, set the value of the date
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        ' Copies pcbPeriod's pyDateFrom and pyDateTill into both pickers under bPeriodChange, so
        ' the picker handler stays silent and the grid is reloaded once here.
        If bNotInitialize And _
           bReset = False Then
            bPeriodChange = True
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
            sbrToText_MaterialReceiveGrid()
            bPeriodChange = False
            sbrVariable()
        End If
    End Sub
    'When the Date change according to the Period combo box (PCB), ignore the Date SelectedIndex Change
    Private Sub dteDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        ' Shared by both pickers and told apart by control Name, so renaming a picker disables its
        ' clamp. If From moves past Till, Till is raised to From's date; that assignment raises
        ' this handler again for dteDateTill, whose check then passes, and that nested call also
        ' reloads the grid. The same happens the other way when Till moves before From.
        If bNotInitialize And _
           bPeriodChange = False And _
           bReset = False Then

            'In case user change the Date randomly
            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If

            batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If
    End Sub
#End Region

#Region "Private Sub on Check Box"
    ''' <summary>
    ''' Not gated by bReset, so unchecking during a reset still rebuilds the lists. It rebuilds the
    ''' supplier list with the matching clear filter, reloads the purchase list with FindByClear,
    ''' and resets purchase and receive to the supplier; only the grid reload is skipped during a
    ''' reset.
    ''' </summary>
    Private Sub chkPurchaseClear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPurchaseClear.CheckedChanged
        If bNotInitialize Then

            Call batReloadView_fcbSupplierWithReceiveByClearField()

            With fcbPurchaseNo
                If chkPurchaseClear.Checked Then
                    .FindByClear = FieldComboBox.eBoolean.Yes
                Else
                    .FindByClear = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.PurchaseNo
                .LoadDataSet()
            End With

            Call batView_fcbPurchaseNo_fcbReceiveNo_BySupplier()

            If bReset = False Then
                batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
                sbrToText_MaterialReceiveGrid()
            End If
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' When checked, batReload_grdMaterialReceiveByPeriodSupplierMaterialID sends FindBySupplierID
    ''' 0 whatever supplier or field is selected.
    ''' </summary>
    Private Sub chkAllSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllSupplier.CheckedChanged
        If bNotInitialize And _
           bReset = False Then
            batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
            sbrToText_MaterialReceiveGrid()
            sbrVariable()
        End If
    End Sub

#End Region

#Region "Private Sub Handle for context menu Trial"
    ''' <summary>
    ''' Shows frmChangeLabel modally with a reference to this form. A non-empty new text is applied
    ''' to the affected control and the translate dataset is reapplied to clsEagle; with rbReverse
    ''' the grid style is reapplied and the whole form retranslated.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me                                               'Pass the Reference of this Form to the Change Label Form
            .ShowDialog()                                                       'Call Change Label Form after value pass
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    'Display the Column Name in English
                    grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.MaterialReceiveQuery_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Reads help using the form name as both keys and shows the title and note that clsEagle
    ''' returns in a modal form, then disposes it.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle                            'Display Help Tip Title from Eagle to View
            .txtHelpNote.Text = clsEagle.psHelpTipNote                              'Display Help Tip Note from Eagle to View
            With .lstStatus.Items
            End With
            .ShowDialog()                                                           'Call Help Form after value pass
            .Dispose()
        End With
    End Sub
#End Region

#Region "Reusable Sub Routine"
    ''' <summary>
    ''' Reloads the supplier list to match chkPurchaseClear, then applies the same reset and field
    ''' filter as the field handler, because LoadDataSet rebuilds the list.
    ''' </summary>
    Private Sub batReloadView_fcbSupplierWithReceiveByClearField()
        'Build the DataSet and Display the Data
        With fcbSupplierWithReceive
            If chkPurchaseClear.Checked = True Then
                .FindByClear = FieldComboBox.eBoolean.Yes
            Else
                .FindByClear = FieldComboBox.eBoolean.No
            End If
            .DisplayField = FieldComboBox.eField.SupplierWithReceive
            .LoadDataSet()
            If .SelectedIndex > 0 Then .SelectedIndex = 0
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            If fcbFieldWithSupplier.SelectedValue > 0 Then .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' A supplier value of 0 becomes -1 for both lists; any other value, such as 12, is passed on
    ''' as 12. Setting SelectedValue to 0 afterwards can raise their handlers, which then give 0 to
    ''' the grid's ViewBy properties unless bReset is set.
    ''' </summary>
    Private Sub batView_fcbPurchaseNo_fcbReceiveNo_BySupplier()
        'Build the View of the PurchaseNo and ReceiveNo ComboBox
        With fcbPurchaseNo
            If fcbSupplierWithReceive.SelectedValue = 0 Then
                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = fcbSupplierWithReceive.SelectedValue
            End If
            .SelectedValue = 0
        End With
        With fcbReceiveNo
            If fcbSupplierWithReceive.SelectedValue = 0 Then
                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = fcbSupplierWithReceive.SelectedValue
            End If
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Copies the picker dates (date part only), field, supplier rule, material and clear flag into
    ''' the grid's find properties and reloads. The supplier rule: all-suppliers checked gives 0;
    ''' field 0 and supplier 0 give -1; otherwise the supplier value, so field 3 with supplier 0
    ''' gives 0 and supplier 7 gives 7.
    ''' </summary>
    Private Sub batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
        'Display the Grid with the parameter
        With grdMaterialReceive
            .FindFromReceiveDate = dteDateFrom.Value.Date
            .FindTillReceiveDate = dteDateTill.Value.Date
            .FindByFieldID = fcbFieldWithSupplier.SelectedValue
            If chkAllSupplier.Checked Then
                .FindBySupplierID = 0
            ElseIf fcbFieldWithSupplier.SelectedValue = 0 And _
               fcbSupplierWithReceive.SelectedValue = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = fcbSupplierWithReceive.SelectedValue
            End If
            .FindByMaterialID = fcbMaterialNameNo.SelectedValue
            If chkPurchaseClear.Checked Then
                .FindByPurchaseClear = MaterialReceiveGrid.eBoolean.Yes
            Else
                .FindByPurchaseClear = MaterialReceiveGrid.eBoolean.No
            End If
            .LoadMaterialReceive()

            ' Moves to the last row only when rows are visible; with none, the current row index
            ' is left as it is.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .TransferToVariable()
            ' The view filters are reapplied after LoadMaterialReceive so the purchase, receive,
            ' category and typed material selections survive the reload.
            .ViewByPurchaseInstID = fcbPurchaseNo.SelectedValue
            .ViewByReceiveInstID = fcbReceiveNo.SelectedValue
            .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
            .ViewByMaterialNameNo = fcbMaterialNameNo.Text

        End With
    End Sub

#End Region

#Region "Private Sub Handle for Button Reset, Exit "
    ''' <summary>
    ''' bReset is set first so the changes below do not each reload the grid. It then clears both
    ''' check boxes and every selection, unfilters purchase and receive, returns the period and
    ''' pickers to DATA_PERIOD, rebuilds the supplier list and reloads the grid once before clearing
    ''' the flag.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        bReset = True
        chkPurchaseClear.Checked = False
        chkAllSupplier.Checked = False
        fcbFieldWithSupplier.SelectedValue = 0
        fcbSupplierWithReceive.SelectedValue = 0
        fcbCategoryWithMaterial.SelectedValue = 0
        fcbMaterialNameNo.SelectedValue = 0
        fcbMaterialNameNo.ResetBox()

        Me.fcbPurchaseNo.ViewBySupplierID = -1
        Me.fcbReceiveNo.ViewBySupplierID = -1

        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
        batReloadView_fcbSupplierWithReceiveByClearField()
        batReload_grdMaterialReceiveByPeriodSupplierMaterialID()
        sbrToText_MaterialReceiveGrid()
        bReset = False
    End Sub

    ''' <summary>
    ''' Closing the form raises the Closing handler, which removes this form's name from
    ''' FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region " Private Sub Display the Data to Non-Database Component "

    ''' <summary>
    ''' Moves the grid's current-row values into its variables, then shows the translated "Supplier:
    ''' " prefix with psCompanyNameBranch, so the label follows the current row after each reload or
    ''' view change.
    ''' </summary>
    Private Sub sbrToText_MaterialReceiveGrid()
        With grdMaterialReceive
            .TransferToVariable()
            Me.pnlSupplierNameBranch.Text = clsEagle.譯縮寫("Supplier: ") & .psCompanyNameBranch
        End With
    End Sub

    Private Sub sbrDataGuard()

    End Sub
#End Region

End Class
