' Runs a product stock query window: one grid lists stock for the chosen category and search text,
' and a second grid lists in/out records for the selected product within a date range. Load copies
' connection and display settings from an mdiBusinessSuite2 instance, loads the stock grid, and
' reads the selected product into iProductID. It then loads the in/out grid filtered by that ID.
' Each later filter change or grid click repeats all or part of that chain in the same order. The
' Boolean fields stop events raised by code, during load, reset or a period change, from reloading
' a second time.
Imports System.ComponentModel

Public Class frmProductStoreQuery
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Product ID read from the stock grid's current row by sbrToText_ProductStoreStockGrid. The
    ''' in/out reload sends -1 instead when it is zero or less.
    ''' </summary>
    Dim iProductID As Integer
    ''' <summary>
    ''' bNotInitialize stays False until Load has filled both grids, so handlers skip events raised
    ''' while Load sets controls. bPeriodChange stops the two date pickers' handler while the period
    ''' combo writes them. bCellChange marks that CurrentCellChanged already reloaded, so the
    ''' MouseUp that follows skips the same work.
    ''' </summary>
    Dim bNotInitialize, bPeriodChange, bCellChange As Boolean
    ''' <summary>
    ''' True only inside btnReset_Click, so the text, period and date handlers skip while the reset
    ''' changes those controls and reloads once itself.
    ''' </summary>
    Dim bReset As Boolean

    Dim ctlForm, ctlContainer As Control

    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Called after each reload; in design mode it shows the current product ID in the title, e.g.
    ''' "Prd:15" when iProductID is 15.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN Then
            Me.Text = "Prd:" & iProductID
        End If
    End Sub

    ''' <summary>
    ''' Setting the period combo and date pickers here raises their change events, but
    ''' bNotInitialize is still False, so no reload runs. The pickers start at the first and last
    ''' day that clsNebula returns for MDI.DATA_PERIOD.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With


        With pcbIOPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With

        dteIODateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteIODateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' Runs after sbrApplyOption, so clsEagle has its connection settings before it builds the grid
    ''' captions here.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteIODateFrom.CustomFormat = MDI.FORMAT_DATE
        dteIODateTill.CustomFormat = MDI.FORMAT_DATE

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With grdProductStoreStock
            .ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .CaptionText = clsEagle.譯句子("Product Stock: ")
            .ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
        End With

        With grdProductStoreInOut
            .ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto
            ' With sorting turned off, rows stay in the date order set here. The in/out reload
            ' selects the last row in that order.
            .SortBy = ProductStoreGrid.eSortOrder.ProductStoreDate
            .AllowSorting = False
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromProductStoreDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillProductStoreDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .CaptionText = clsEagle.譯句子("Product In Out: ")
            .ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from help text looked up by form name and control name. It
    ''' recurses only when the control's exact runtime type is listed in clsMDI.ContainerType, so a
    ''' subclass of a listed type is not entered.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The stock grid must load and be read into iProductID before the in/out reload, because that
    ''' reload filters by iProductID.
    ''' </summary>
    Private Sub frmProductProductStoreQueryLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        batReloadView_grdProductStoreStockByPeriodCategoryProduct()
        sbrToText_ProductStoreStockGrid()
        batReload_grdProductStoreInOutByPeriodProduct()

        ' Set only after both grids are loaded, so the CurrentCellChanged events raised by the
        ' loads do not run the reload chain again.
        bNotInitialize = True
        sbrToText_ProductStoreInOutGrid()
        sbrVariable()
    End Sub

    Private Sub frmProductProductStoreQueryLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

#Region " DataGrid Event Handles "
    ''' <summary>
    ''' Handles keyboard or mouse moves to a new stock row. It rereads the product ID and reloads
    ''' the in/out grid for it, but only once the grid is not loading data and the form is
    ''' initialized.
    ''' </summary>
    Private Sub grdProductStoreStock_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductStoreStock.CurrentCellChanged
        If (grdProductStoreStock.NotLoadDataSet = True And bNotInitialize) Then
            bCellChange = True
            sbrToText_ProductStoreStockGrid()
            batReload_grdProductStoreInOutByPeriodProduct()
            sbrToText_ProductStoreInOutGrid()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A click on the cell that is already current raises no CurrentCellChanged, so this handler
    ''' reloads in that case. When CurrentCellChanged has just run, bCellChange makes this handler
    ''' skip the reload and clear the flag.
    ''' </summary>
    Private Sub grdProductStoreStock_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductStoreStock.MouseUp
        If Not bCellChange Then
            sbrToText_ProductStoreStockGrid()
            batReload_grdProductStoreInOutByPeriodProduct()
            sbrToText_ProductStoreInOutGrid()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Only the note text depends on the in/out row, so nothing is reloaded here.
    ''' </summary>
    Private Sub grdProductStoreInOut_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductStoreInOut.CurrentCellChanged
        If grdProductStoreInOut.NotLoadDataSet = True And bNotInitialize Then
            bCellChange = True
            sbrToText_ProductStoreInOutGrid()
            sbrVariable()
        End If
    End Sub

    Private Sub grdProductStoreInOut_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductStoreInOut.MouseUp
        If Not bCellChange Then
            sbrToText_ProductStoreInOutGrid()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' A keyboard cell change sets bCellChange with no MouseUp to clear it. Clearing it on Leave
    ''' keeps the next click from being skipped.
    ''' </summary>
    Private Sub grdProductStoreStockInOut_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductStoreInOut.Leave
        bCellChange = False
    End Sub
#End Region

#Region " ComboBox Event Handles "
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        ' IsNumeric keeps the CInt in the stock reload from failing on a non-numeric
        ' SelectedValue. This handler does not test bReset, so the reset's category change can run
        ' it too.
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            batReloadView_grdProductStoreStockByPeriodCategoryProduct()
            sbrToText_ProductStoreStockGrid()

            batReload_grdProductStoreInOutByPeriodProduct()
            sbrToText_ProductStoreInOutGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
#End Region

#Region " DateTimePicker Event Handles "
    ''' <summary>
    ''' Writing both pickers raises their ValueChanged twice. bPeriodChange makes those handlers
    ''' skip, so the in/out grid reloads once here.
    ''' </summary>
    Private Sub pcbIOPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbIOPeriod.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bPeriodChange = True    'do not fire the date pickers' reload when this period combo box value change
            dteIODateFrom.Value = pcbIOPeriod.pyDateFrom
            dteIODateTill.Value = pcbIOPeriod.pyDateTill
            batReload_grdProductStoreInOutByPeriodProduct()
            sbrToText_ProductStoreInOutGrid()
            bPeriodChange = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub dteIODate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteIODateFrom.ValueChanged, dteIODateTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            ' Keeps From no later than Till by moving the other picker. If From is set to the 10th
            ' while Till is the 5th, Till becomes the 10th. That assignment raises this handler
            ' again, so one change can reload twice.
            If CType(sender, DateTimePicker).Name = "dteIODateFrom" Then
                If dteIODateFrom.Value.Date > dteIODateTill.Value.Date Then dteIODateTill.Value = dteIODateFrom.Value.Date
            End If
            If CType(sender, DateTimePicker).Name = "dteIODateTill" Then
                If dteIODateFrom.Value.Date > dteIODateTill.Value.Date Then dteIODateFrom.Value = dteIODateTill.Value.Date
            End If
            batReload_grdProductStoreInOutByPeriodProduct()
            sbrToText_ProductStoreInOutGrid()
            bPeriodChange = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
#End Region

#Region " TextBox Event Handles "
    ''' <summary>
    ''' Runs on every keystroke, refiltering the stock grid and reloading the in/out grid for the
    ''' newly current product.
    ''' </summary>
    Private Sub txtSearchProduct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchProduct.TextChanged
        If bNotInitialize And Not bReset Then
            batReloadView_grdProductStoreStockByPeriodCategoryProduct()
            sbrToText_ProductStoreStockGrid()
            batReload_grdProductStoreInOutByPeriodProduct()
            sbrToText_ProductStoreInOutGrid()
            sbrVariable()
        End If
    End Sub
#End Region

#Region " Context Menu Event "
    ''' <summary>
    ''' If the dialog returns non-empty text, it updates the affected control. A reverse rebuilds
    ''' both grids' columns through ShowColumn and then translates the whole form again. The dialog
    ''' is disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdProductStoreStock.ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
                    grdProductStoreInOut.ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto

                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
        End With
        frmChangeLabel.Dispose()
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            ' Passes the form name as both arguments. The call fills psHelpTipTitle and
            ' psHelpTipNote, which are copied into the dialog next.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
        End With
        frmHelp.Dispose()
    End Sub

#End Region

#Region " Internal Function "
    ''' <summary>
    ''' Loads the stock data before setting the view filters, so the category and trimmed search
    ''' text apply to fresh rows. CInt turns a Nothing SelectedValue into 0.
    ''' </summary>
    Private Sub batReloadView_grdProductStoreStockByPeriodCategoryProduct()
        With grdProductStoreStock
            .LoadProductStoreStock()
            .TransferToVariable()
            .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
            .ViewByProductNameNo = Trim(txtSearchProduct.Text)
        End With
    End Sub

    ''' <summary>
    ''' Only the date part is sent, so both ends of the range cover whole days. For example,
    ''' iProductID 0 sends FindByProductID -1. After loading, the last row is made current when any
    ''' rows are visible, and TransferToVariable then reads that row for the note text.
    ''' </summary>
    Private Sub batReload_grdProductStoreInOutByPeriodProduct()
        With grdProductStoreInOut
            .FindFromProductStoreDate = dteIODateFrom.Value.Date
            .FindTillProductStoreDate = dteIODateTill.Value.Date
            If iProductID > 0 Then
                .FindByProductID = iProductID
            Else
                .FindByProductID = -1
            End If
            .LoadProductStore()
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = .RowCount - 1
            End If
            .TransferToVariable()
        End With
    End Sub

#End Region

#Region "Form Level Button Handles "
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Turns off the text, period and date handlers while the controls return to their
        ' defaults. The single reload below then refills both grids in the same order as Load.
        bReset = True
        fcbCategoryWithProduct.SelectedValue = 0
        txtSearchProduct.ResetText()
        With pcbIOPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteIODateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteIODateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
        batReloadView_grdProductStoreStockByPeriodCategoryProduct()
        sbrToText_ProductStoreStockGrid()
        batReload_grdProductStoreInOutByPeriodProduct()
        sbrToText_ProductStoreInOutGrid()
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region " DataGridToText "
    ''' <summary>
    ''' Must run before batReload_grdProductStoreInOutByPeriodProduct, which filters by the
    ''' iProductID set here.
    ''' </summary>
    Private Sub sbrToText_ProductStoreStockGrid()
        With grdProductStoreStock
            .TransferToVariable()
            iProductID = .piProductID
        End With
    End Sub

    Private Sub sbrToText_ProductStoreInOutGrid()
        With grdProductStoreInOut
            .TransferToVariable()
            txtProductStoreNote.Text = .ptProductStoreNote
        End With
    End Sub
#End Region

    Private Sub sbrDataGuard()
    End Sub
End Class
