' Shows a material stock grid and, under it, the warehouse in/out records of the material selected
' in that grid, limited to a date range. Load copies the shared settings of mdiBusinessSuite2 into
' the helper objects, fills the stock grid and reads its current material into iMaterialID. It
' then loads the in/out grid for that material and shows the note of that grid's current row.
' Changes to the category, search text, period, dates or stock grid selection rerun the same
' chain: reload the stock grid, read the material, reload the in/out grid, show the note. The
' Boolean flags block these handlers during load and reset, and stop a second refresh from
' cascading events.
Imports System
Imports Microsoft.Win32
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms

Imports NebulaClassLibrary
Imports RalleTro

Public Class frmMaterialWarehouseQuery

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' clsEagle translates text and reads help, clsNebula gives a period's start and end dates, and
    ''' clsMDI supplies tooltip text and translates the whole form.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Set from the stock grid's current row by sbrToText_WarehouseStockGrid and read by
    ''' batReload_grdWarehouseInOutByPeriod as the in/out material filter.
    ''' </summary>
    Private iMaterialID As Integer

    ''' <summary>
    ''' Stays False until Load has filled both grids, so events raised while the controls are being
    ''' set up do not reload anything.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True while the period handler writes both date pickers, so dteIODate_ValueChanged does not
    ''' reload the grid for each picker.
    ''' </summary>
    Private bPeriodChange As Boolean
    ''' <summary>
    ''' Set by a CurrentCellChanged handler after it refreshes, so the MouseUp that follows the same
    ''' click does not refresh again. MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while btnReset_Click changes the filter controls, so their change handlers stay idle
    ''' and the reset reloads once at its end.
    ''' </summary>
    Private bReset As Boolean

    Private ctlForm As System.Windows.Forms.Control, _
            ctlContainer As System.Windows.Forms.Control
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only in DESIGN mode, puts the material in use into the caption, for example "Mat:42" when
    ''' iMaterialID is 42.
    ''' </summary>
    Private Sub sbrVariable()
        'frmMaterialWarehouseQuery
        If mdiBusinessSuite2.DESIGN Then
            Text = "Mat:" & iMaterialID
        End If
    End Sub
    ''' <summary>
    ''' Runs before bNotInitialize is set, so setting the period and the dates here raises no
    ''' reloads. The pickers start at the start and end dates that clsNebula gives for DATA_PERIOD.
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

        With pcbIOPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dteIODateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteIODateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub
    Private Sub sbrApplyConfig()
        dteIODateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteIODateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbCategoryWithMaterial
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = BusinessSuite2.FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With grdWarehouseStock
            .ShowColumn = WarehouseStockGrid.eGridStyle.MaterialStock_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .CaptionText = clsEagle.譯句子("Material Stock: ")
            .ShowColumn = WarehouseStockGrid.eGridStyle.MaterialStock_Auto
        End With

        With grdWarehouseInOut
            .ShowColumn = WarehouseGrid.eGridStyle.InOutRecord_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' The grid is sorted by warehouse date and user sorting is off, so the last row is the
            ' latest record, which batReload_grdWarehouseInOutByPeriod selects.
            .SortBy = WarehouseGrid.eSortOrder.WarehouseDate
            .AllowSorting = False

            .FindFromWarehouseDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillWarehouseDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindOrLastRecord = True

            .CaptionText = clsEagle.譯句子("Material In Out: ")
            .ShowColumn = WarehouseGrid.eGridStyle.InOutRecord_Auto
        End With

    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Sets each control's tooltip from clsMDI.載幫助, keyed by form name and control name and
    ''' translated by clsEagle. It recurses only into controls whose type is listed in
    ''' clsMDI.ContainerType.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The order matters: options before config, because config uses clsEagle for captions. The
    ''' stock grid is read before the in/out grid is loaded, because the in/out filter depends on
    ''' iMaterialID.
    ''' </summary>
    Private Sub frmMaterialWarehouseQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        batReloadView_grdWarehouseStockByPeriodCategoryMaterial()
        sbrToText_WarehouseStockGrid()
        batReload_grdWarehouseInOutByPeriod()

        ' Set only after both grids are loaded, so events raised by that loading are ignored.
        bNotInitialize = True

        sbrToText_WarehouseInOutGrid()

        sbrVariable()
    End Sub
    Private Sub frmMaterialWarehouseQuery_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's name out of the shared list of open forms when it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    Private Sub grdWarehouseStock_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarehouseStock.CurrentCellChanged
        ' NotLoadDataSet keeps this from firing while the grid is being filled. Moving to a new
        ' stock row refreshes the material, the in/out grid and the note.
        If grdWarehouseStock.NotLoadDataSet And bNotInitialize Then
            bCellChange = True

            sbrToText_WarehouseStockGrid()
            batReload_grdWarehouseInOutByPeriod()
            sbrToText_WarehouseInOutGrid()

            sbrVariable()
        End If
    End Sub
    Private Sub grdWarehouseStock_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdWarehouseStock.MouseUp
        ' A click that does not change the current cell raises no CurrentCellChanged, so the
        ' refresh happens here instead. The flag is cleared in every case.
        If Not bCellChange Then
            sbrToText_WarehouseStockGrid()
            batReload_grdWarehouseInOutByPeriod()
            sbrToText_WarehouseInOutGrid()

            sbrVariable()
        End If

        bCellChange = False
    End Sub
    Private Sub grdWarehouseInOut_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarehouseInOut.CurrentCellChanged
        ' Only the note depends on the in/out row, so nothing is reloaded here.
        If grdWarehouseInOut.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_WarehouseInOutGrid()
        End If
    End Sub
    Private Sub grdWarehouseInOut_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdWarehouseInOut.MouseUp
        If Not bCellChange Then
            sbrToText_WarehouseInOutGrid()
        End If

        bCellChange = False
    End Sub
    Private Sub grdWarehouseInOut_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarehouseInOut.Leave
        ' Clears a flag left set when focus leaves the grid without a MouseUp, so the next click
        ' still refreshes.
        bCellChange = False
    End Sub
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        ' IsNumeric guards the CInt in batReloadView_grdWarehouseStockByPeriodCategoryMaterial
        ' against a missing or non-numeric selection.
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet And Not bReset Then
            batReloadView_grdWarehouseStockByPeriodCategoryMaterial()
            sbrToText_WarehouseStockGrid()
            batReload_grdWarehouseInOutByPeriod()
            sbrToText_WarehouseInOutGrid()

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub pcbIOPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbIOPeriod.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            ' Both pickers take the period's bounds while bPeriodChange is True, so only the
            ' explicit reload below runs.
            dteIODateFrom.Value = pcbIOPeriod.pyDateFrom
            dteIODateTill.Value = pcbIOPeriod.pyDateTill
            batReload_grdWarehouseInOutByPeriod()
            sbrToText_WarehouseInOutGrid()
            bPeriodChange = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub dteIODate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteIODateFrom.ValueChanged, dteIODateTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteIODateFrom" Then
                ' Keeps From no later than Till by moving the other picker. For example, From set
                ' to the 15th while Till is the 10th moves Till to the 15th. That assignment
                ' raises this handler again, so the grid reloads in the nested call and once more
                ' below.
                If dteIODateFrom.Value.Date > dteIODateTill.Value.Date Then dteIODateTill.Value = dteIODateFrom.Value.Date
            End If
            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteIODateTill" Then
                If dteIODateFrom.Value.Date > dteIODateTill.Value.Date Then dteIODateFrom.Value = dteIODateTill.Value.Date
            End If
            batReload_grdWarehouseInOutByPeriod()
            sbrToText_WarehouseInOutGrid()
            bPeriodChange = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub txtSearchMaterialNameNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged
        ' Each keystroke reloads both grids with the trimmed search text as the name/number view
        ' filter.
        If bNotInitialize And Not bReset Then
            batReloadView_grdWarehouseStockByPeriodCategoryMaterial()
            sbrToText_WarehouseStockGrid()
            batReload_grdWarehouseInOutByPeriod()
            sbrToText_WarehouseInOutGrid()

            sbrVariable()
        End If
    End Sub

    '變更顯示文字
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            '指定要修改文字的表單
            .rfrmScannedForm = Me
            '開啟表單修改文字
            .ShowDialog()

            '若有新文字則儲存
            If .rsNewText <> "" Then
                ' Applies the label text entered in frmChangeLabel to the affected controls, then
                ' refreshes clsEagle's translation dataset from the shared one.
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse Then
                    '翻譯DataGrid欄位相關內容
                    grdWarehouseStock.ShowColumn = WarehouseStockGrid.eGridStyle.MaterialStock_Auto
                    grdWarehouseInOut.ShowColumn = WarehouseGrid.eGridStyle.InOutRecord_Auto

                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            ' Reads this form's help entry into clsEagle, which then provides the title and note
            ' shown in the dialog.
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batReloadView_grdWarehouseStockByPeriodCategoryMaterial()
        ' The stock data is loaded first, and the category and name/number view filters are
        ' applied to it afterwards.
        With grdWarehouseStock
            .LoadWarehouseStock()

            .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
            .ViewByMaterialNameNo = Trim(txtSearchMaterialNameNo.Text)
        End With
    End Sub
    Private Sub batReload_grdWarehouseInOutByPeriod()
        With grdWarehouseInOut
            ' Only the date part of each picker is used, so a time of day in the value does not
            ' narrow the range.
            .FindFromWarehouseDate = dteIODateFrom.Value.Date
            .FindTillWarehouseDate = dteIODateTill.Value.Date

            ' When no material is selected (iMaterialID 0), -1 is passed as the material filter.
            If iMaterialID > 0 Then
                .FindByMaterialID = iMaterialID
            Else
                .FindByMaterialID = -1
            End If

            .LoadWarehouse()

            '手動捲到最底層
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .TransferToVariable()
        End With
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' With bReset True, the category, search, period and date changes below raise no reloads.
        ' The four calls at the end reload once with the default filters.
        bReset = True

        fcbCategoryWithMaterial.SelectedValue = 0
        txtSearchMaterialNameNo.ResetText()

        With pcbIOPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dteIODateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteIODateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        batReloadView_grdWarehouseStockByPeriodCategoryMaterial()
        sbrToText_WarehouseStockGrid()
        batReload_grdWarehouseInOutByPeriod()
        sbrToText_WarehouseInOutGrid()

        bReset = False
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    '顯示資料集所選的欄位值
    Private Sub sbrToText_WarehouseStockGrid()
        ' TransferToVariable copies the current row into the grid's properties. piMaterialID then
        ' becomes the material filter, so this must run before
        ' batReload_grdWarehouseInOutByPeriod.
        With grdWarehouseStock
            .TransferToVariable()
            iMaterialID = .piMaterialID
        End With
    End Sub
    Private Sub sbrToText_WarehouseInOutGrid()
        With grdWarehouseInOut
            ' Shows the note of the current in/out row, which after a reload is the last row.
            .TransferToVariable()

            txtWarehouseNote.Text = .ptWarehouseNote
        End With
    End Sub

    '資料保護
    Private Sub sbrDataGuard()

    End Sub
End Class
