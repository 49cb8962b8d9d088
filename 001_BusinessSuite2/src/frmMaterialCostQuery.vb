''' <summary>
''' A query form that loads material cost quotations into grdMaterialCost and a cost history for the
''' selected row into grdCostHistory. Filters come from a supplier field, a supplier, a category, a
''' material, two period pickers and two date ranges. Load runs sbrApplyOption, then sbrApplyConfig,
''' then the first grid load. The Boolean flags keep event handlers from reloading during setup,
''' during a reset, or while another handler is already changing a control. Every filter change
''' follows the same path: reload grdMaterialCost, copy its current row out with
''' sbrToText_MaterialCostGrid, then reload grdCostHistory from that row's supplier and material.
''' </summary>
Public Class frmMaterialCostQuery

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Stays False until the end of Load, so the ValueChanged and SelectedIndexChanged events
    ''' raised while Load fills the controls are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set by pcbHistory_SelectedIndexChanged while it writes both history dates, so
    ''' dteHistoryDate_ValueChanged does not reload once per date.
    ''' </summary>
    Private bPeriodChange As Boolean

    ''' <summary>
    ''' True while the field handler changes fcbSupplierWithQuote, so the supplier handler skips its
    ''' reload and the field handler reloads once.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' Does for the category and material combos what bFieldSelect does for the field and supplier
    ''' combos.
    ''' </summary>
    Private bCategorySelect As Boolean
    ''' <summary>
    ''' Set when the current cell changes, so the MouseUp that follows the same click does not
    ''' reload a second time.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True for the whole of btnReset_Click, so every filter handler skips its reload and the reset
    ''' reloads once at the end.
    ''' </summary>
    Private bReset As Boolean

    Private ctlForm As Control
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only in DESIGN mode, shows the selected supplier value in the title bar; otherwise it does
    ''' nothing.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Sup: " & CStr(fcbSupplierWithQuote.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Copies the shared connection settings into clsEagle and clsMDI, and sets both period pickers
    ''' and all four date pickers from what clsNebula returns for DATA_PERIOD. Load runs this first.
    ''' The date writes raise ValueChanged, but those handlers do nothing yet because bNotInitialize
    ''' is still False.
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

        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteQuoteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteQuoteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        With pcbHistory
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteHistoryFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteHistoryTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' Sets the date formats, loads each filter combo's data for the current organization, and sets
    ''' each grid's column style and starting filters. It must run after sbrApplyOption, because the
    ''' grid captions are translated through clsEagle.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteQuoteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteQuoteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        dteHistoryFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteHistoryTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbSupplierWithQuote
            .DisplayField = FieldComboBox.eField.SupplierWithQuote
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByExpired = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithQuote
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With fcbMaterialNameNo
            .DisplayField = FieldComboBox.eField.Material
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Material
            .LoadDataSet()
            .ViewOrMaterialIDZero = True
        End With

        With grdMaterialCost
            .ShowColumn = MaterialCostGrid.eGridStyle.Quotation_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByQuoteExpired = MaterialCostGrid.eBoolean.No
            .FindFromQuoteDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillQuoteDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

            .CaptionText = clsEagle.譯句子("Material Cost: ")
            .ShowColumn = MaterialCostGrid.eGridStyle.Quotation_Auto
        End With

        With grdCostHistory
            .ShowColumn = MaterialCostGrid.eGridStyle.CostHistory_Auto
            .SortBy = MaterialCostGrid.eSortOrder.QuoteDate
            .AllowSorting = False
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromQuoteDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillQuoteDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

            ' Only the history grid sets FindOrLastCost.
            .FindOrLastCost = True

            .CaptionText = clsEagle.譯句子("Cost History: ")
            .ShowColumn = MaterialCostGrid.eGridStyle.CostHistory_Auto
        End With
    End Sub


    ''' <summary>
    ''' Walks every top-level control and sets its tooltip; see sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the tooltip for one control from clsMDI's help text for this form and control name,
    ''' translated by clsEagle. It then recurses into the control's children, but only when the
    ''' control's type is listed in clsMDI.ContainerType, so controls nested in panels or group
    ''' boxes are reached at any depth.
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

    ''' <summary>
    ''' The order matters. Options and connection come first, then the combo and grid configuration,
    ''' optional tooltips and form translation, then the two grid loads. bNotInitialize is set last,
    ''' so user-driven events start reloading only after the first data is shown.
    ''' </summary>
    Private Sub frmMaterialCostQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
        ' Fills the supplier panel and copies grdMaterialCost's current row out before the history
        ' reload reads piSupplierID and piMaterialID.
        sbrToText_MaterialCostGrid()

        batReload_grdCostHistoryByPeriodSupplierMaterial()
        ' Runs again so the history caption shows the material of the history grid that was just
        ' loaded.
        sbrToText_MaterialCostGrid()

        bNotInitialize = True
        sbrVariable()
    End Sub

    Private Sub frmMaterialCostQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the shared list of open forms.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Reloads only when NotLoadDataSet is true, so the cell changes raised while the grid itself
    ''' is loading do not start a history reload.
    ''' </summary>
    Private Sub grdMaterialCost_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdMaterialCost.CurrentCellChanged
        If grdMaterialCost.NotLoadDataSet Then
            bCellChange = True
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A click on the row that is already current raises no CurrentCellChanged, so MouseUp does the
    ''' reload in that case. It then clears bCellChange so the next click is judged afresh.
    ''' </summary>
    Private Sub grdMaterialCost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialCost.MouseUp
        If Not bCellChange Then
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the flag when focus leaves, so a stale True cannot suppress the next MouseUp.
    ''' </summary>
    Private Sub grdMaterialCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialCost.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Picking a supplier field first moves fcbSupplierWithQuote back to its first item and limits
    ''' it to that field; when the field ID is above 0 it also selects supplier 0. bFieldSelect
    ''' holds the supplier handler off during these changes, so both grids reload only once, here.
    ''' IsNumeric skips the non-numeric SelectedValue a combo can report while it binds.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then
            bFieldSelect = True
            With fcbSupplierWithQuote
                If .SelectedIndex > 0 Then .SelectedIndex = 0

                .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then .SelectedValue = 0
            End With

            If Not bReset Then
                batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
                sbrToText_MaterialCostGrid()
                batReload_grdCostHistoryByPeriodSupplierMaterial()
            End If
            bFieldSelect = False
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Reloads only for a user's supplier pick: not while the field handler is changing this combo,
    ''' not during a reset, and not while the combo loads its data.
    ''' </summary>
    Private Sub fcbSupplierWithQuote_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithQuote.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithQuote.SelectedValue) And fcbSupplierWithQuote.NotLoadDataSet And Not bFieldSelect And Not bReset Then
            batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Works like the field handler: it resets fcbMaterialNameNo, limits it to the chosen category,
    ''' and reloads once while bCategorySelect holds the material handler off.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet Then
            bCategorySelect = True
            With fcbMaterialNameNo
                If .SelectedIndex > 0 Then .SelectedIndex = 0

                .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
                If CInt(fcbCategoryWithMaterial.SelectedValue) > 0 Then .SelectedValue = 0
            End With

            If Not bReset Then
                batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
                sbrToText_MaterialCostGrid()
                batReload_grdCostHistoryByPeriodSupplierMaterial()
            End If
            bCategorySelect = False
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Reloads for a user's material pick, with the same guards as the supplier handler.
    ''' </summary>
    Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged
        If IsNumeric(fcbMaterialNameNo.SelectedValue) And fcbMaterialNameNo.NotLoadDataSet And Not bCategorySelect And Not bReset Then
            batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' While the user types in the material box, the text is passed straight to the grid's
    ''' ViewByMaterialNameNo without a reload, so the visible rows narrow as each key is released.
    ''' </summary>
    Private Sub fcbMaterialNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbMaterialNameNo.KeyUp
        If bNotInitialize And Not bReset Then
            With grdMaterialCost
                .ViewByMaterialNameNo = fcbMaterialNameNo.Text
            End With
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen period's dates into the quote date pickers, then reloads both grids.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            dteQuoteDateFrom.Value = pcbPeriod.pyDateFrom
            dteQuoteDateTill.Value = pcbPeriod.pyDateTill

            batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than Till. When From moves past Till, Till is pulled up to it, and when
    ''' Till moves before From, From is pulled down. Example: with Till on the 5th, setting From to
    ''' the 10th also sets Till to the 10th. Either picker then reloads both grids.
    ''' </summary>
    Private Sub dteQuoteDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteQuoteDateFrom.ValueChanged, dteQuoteDateTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            If DirectCast(sender, DateTimePicker).Name = "dteQuoteDateFrom" Then
                If dteQuoteDateFrom.Value.Date > dteQuoteDateTill.Value.Date Then dteQuoteDateTill.Value = dteQuoteDateFrom.Value.Date
            End If

            If DirectCast(sender, DateTimePicker).Name = "dteQuoteDateTill" Then
                If dteQuoteDateFrom.Value.Date > dteQuoteDateTill.Value.Date Then dteQuoteDateFrom.Value = dteQuoteDateTill.Value.Date
            End If

            batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Sets bPeriodChange around the two date writes, so dteHistoryDate_ValueChanged skips its
    ''' reload and only the history grid is reloaded, once. The cost grid is not touched.
    ''' </summary>
    Private Sub pcbHistory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbHistory.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            dteHistoryFrom.Value = pcbHistory.pyDateFrom
            dteHistoryTill.Value = pcbHistory.pyDateTill

            batReload_grdCostHistoryByPeriodSupplierMaterial()
            bPeriodChange = False
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same From/Till clamping as the quote dates, but reloads only grdCostHistory.
    ''' </summary>
    Private Sub dteHistoryDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteHistoryFrom.ValueChanged, dteHistoryTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            If DirectCast(sender, DateTimePicker).Name = "dteHistoryFrom" Then
                If dteHistoryFrom.Value.Date > dteHistoryTill.Value.Date Then dteHistoryTill.Value = dteHistoryFrom.Value.Date
            End If

            If DirectCast(sender, DateTimePicker).Name = "dteHistoryTill" Then
                If dteHistoryFrom.Value.Date > dteHistoryTill.Value.Date Then dteHistoryFrom.Value = dteHistoryTill.Value.Date
            End If

            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the supplier combo with expired quotes included or excluded. This happens even
    ''' during a reset, so the list matches the checkbox. The grid reload is skipped while bReset is
    ''' set.
    ''' </summary>
    Private Sub chkQuoteExpired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowQuoteExpired.CheckedChanged
        If bNotInitialize Then
            With fcbSupplierWithQuote
                If chkShowQuoteExpired.Checked Then
                    .FindByExpired = FieldComboBox.eBoolean.Yes
                Else
                    .FindByExpired = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.SupplierWithQuote
                .LoadDataSet()
            End With
            If Not bReset Then
                batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
                sbrToText_MaterialCostGrid()
                batReload_grdCostHistoryByPeriodSupplierMaterial()
                sbrVariable()
            End If
        End If
    End Sub

    Private Sub chkAllSupplier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSupplier.CheckedChanged
        If bNotInitialize And Not bReset Then
            batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
            sbrToText_MaterialCostGrid()
            batReload_grdCostHistoryByPeriodSupplierMaterial()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' If the label dialog returns non-empty text, the change is applied to the affected control
    ''' and clsEagle picks up the updated translation set. When rbReverse is set, both grids'
    ''' ShowColumn is assigned again and the whole form is translated again. The dialog is disposed
    ''' explicitly, because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim zfrmChangeLabel As New frmChangeLabel

        With zfrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse Then
                    grdMaterialCost.ShowColumn = MaterialCostGrid.eGridStyle.Quotation_Auto
                    grdCostHistory.ShowColumn = MaterialCostGrid.eGridStyle.CostHistory_Auto

                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Loads the help title and note for this form name through clsEagle and shows them in a modal
    ''' help dialog that is disposed afterward.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim zfrmHelp As New frmHelp

        With zfrmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Builds grdMaterialCost's filters from the controls, loads the grid, selects its last row,
    ''' and only then applies the category and material-text view filters. When chkAllSupplier is
    ''' checked, the supplier ID is 0. When it is not checked and both field and supplier are 0, the
    ''' dates widen to the fixed 2000–2078 range and the supplier ID is -2. Example: field 0,
    ''' supplier 0, unchecked gives FindBySupplierID = -2 and ignores the date pickers. Field 3,
    ''' supplier 12 gives FindBySupplierID = 12 within the picked dates.
    ''' </summary>
    Private Sub batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
        With grdMaterialCost
            .FindFromQuoteDate = dteQuoteDateFrom.Value.Date
            .FindTillQuoteDate = dteQuoteDateTill.Value.Date
            .FindByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)

            If chkAllSupplier.Checked Then
                .FindBySupplierID = 0
            Else
                If CInt(fcbFieldWithSupplier.SelectedValue) = 0 And CInt(fcbSupplierWithQuote.SelectedValue) = 0 Then
                    .FindFromQuoteDate = #1/1/2000#
                    .FindTillQuoteDate = #12/31/2078#
                    .FindBySupplierID = -2
                Else
                    .FindBySupplierID = CInt(fcbSupplierWithQuote.SelectedValue)
                End If
            End If

            If chkShowQuoteExpired.Checked Then
                .FindByQuoteExpired = MaterialCostGrid.eBoolean.Yes
            Else
                .FindByQuoteExpired = MaterialCostGrid.eBoolean.No
            End If
            .LoadMaterialCost()
            ' Moves to the last row when any row is visible, so the history reload that follows
            ' has a current row to read.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1

            .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
            .ViewByMaterialNameNo = fcbMaterialNameNo.Text
        End With
    End Sub

    ''' <summary>
    ''' Filters the history by the history dates and by the current cost-grid row's supplier and
    ''' material. Supplier 0 with material 0 gives -1/-1. Supplier 0 with material 15 gives -2/15.
    ''' Supplier 7 with material 15 gives 7/15. The grid-reload paths call
    ''' sbrToText_MaterialCostGrid between the two reloads, so grdMaterialCost.TransferToVariable
    ''' has run for its current row before these IDs are read.
    ''' </summary>
    Private Sub batReload_grdCostHistoryByPeriodSupplierMaterial()
        With grdCostHistory
            .FindFromQuoteDate = dteHistoryFrom.Value.Date
            .FindTillQuoteDate = dteHistoryTill.Value.Date

            If grdMaterialCost.piSupplierID = 0 Then
                If grdMaterialCost.piMaterialID = 0 Then
                    .FindBySupplierID = -1
                    .FindByMaterialID = -1
                Else
                    .FindBySupplierID = -2
                    .FindByMaterialID = grdMaterialCost.piMaterialID
                End If
            Else
                .FindBySupplierID = grdMaterialCost.piSupplierID
                .FindByMaterialID = grdMaterialCost.piMaterialID
            End If

            .LoadMaterialCost()
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .TransferToVariable()
        End With
    End Sub

    ''' <summary>
    ''' Puts every filter back to its starting value with bReset set, so none of the handlers reload
    ''' in between. It then reloads both grids once and clears the flag last.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        bReset = True
        chkShowQuoteExpired.Checked = False
        chkAllSupplier.Checked = False
        fcbFieldWithSupplier.SelectedValue = 0
        fcbSupplierWithQuote.SelectedValue = 0
        fcbCategoryWithMaterial.SelectedValue = 0
        fcbMaterialNameNo.ResetBox()

        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteQuoteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteQuoteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        With pcbHistory
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteHistoryFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteHistoryTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        batReloadView_grdMaterialCostByPeriodSupplierViewByCategoryMaterial()
        sbrToText_MaterialCostGrid()
        batReload_grdCostHistoryByPeriodSupplierMaterial()

        ' Puts the supplier panel back to the bare label, replacing the company name that
        ' sbrToText_MaterialCostGrid wrote just before.
        pnlSupplierNameBranch.Text = clsEagle.譯縮寫("Supplier: ")
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the current row of each grid through TransferToVariable. It shows the cost row's
    ''' company and branch in the supplier panel and the history row's material in the history
    ''' caption, both after translated prefixes.
    ''' </summary>
    Private Sub sbrToText_MaterialCostGrid()
        With grdMaterialCost
            .TransferToVariable()
            pnlSupplierNameBranch.Text = clsEagle.譯縮寫("Supplier: ") & .psCompanyNameBranch
        End With

        With grdCostHistory
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Cost History: ") & .psMaterialNameNo
        End With
    End Sub
End Class
