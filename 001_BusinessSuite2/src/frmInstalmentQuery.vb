' Runs an instalment query form: the user narrows by supplier or customer, by one purchase, bill,
' buy, order, invoice or sale document, and by a date range, and the grid is reloaded with the
' matching instalments. Load wires the connections and period defaults, fills every combo, and
' only then sets bNotInitialize so the change handlers start acting. The change handlers share a
' set of Boolean flags. These flags silence each other while combos are changed by code, so one
' user action causes one reload. eInstalmentType switches the grid between the pay and collect
' layouts and picks which transaction note the text box shows.
Option Strict Off
Option Explicit On

Imports NebulaClassLibrary

Public Class frmInstalmentQuery

#Region " 攻擊目標 "

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
#End Region

#Region " 表單變數 " ' 表單用的變數

    ''' <summary>
    ''' Despite its name, this is True only after Load has finished; every change handler checks it
    ''' so the selections made while the form is being filled do not trigger reloads.
    ''' </summary>
    Private bNotInitialize As Boolean = False
    ''' <summary>
    ''' True while btnReset_Click runs; handlers skip their work then, and the reset performs the
    ''' reloads itself once all values are set.
    ''' </summary>
    Private bReset As Boolean = False
    ''' <summary>
    ''' Set by CurrentCellChanged so that the MouseUp after the same click does not refresh the note
    ''' a second time; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean = False
    ''' <summary>
    ''' Raised while code sets document combos to 0, so the purchase- and sale-series handlers do
    ''' not treat those changes as user picks and reload the grid again.
    ''' </summary>
    Private bUnselectFCB As Boolean = False
    ''' <summary>
    ''' Raised during a period change so the date pickers' ValueChanged and the series handlers do
    ''' not reload on top of the period handler's own reload.
    ''' </summary>
    Private bPeriodChange As Boolean = False
    Private bToTextSub As Boolean = False
    ''' <summary>
    ''' Raised only for the duration of a field combo handler.
    ''' </summary>
    Private bFieldSelect As Boolean = False
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    ''' <summary>
    ''' Used as the loop variable of sbrControlSetting.
    ''' </summary>
    Private ctlForm As Control
    ''' <summary>
    ''' Used as the loop variable of the recursive sbrScanControl, so every recursion level shares
    ''' it; after a nested call returns it still holds the deepest control until the next iteration
    ''' reassigns it.
    ''' </summary>
    Private ctlContainer As Control

#End Region

#Region " 私有變數 " ' 只供此表單使用的變數

    ''' <summary>
    ''' A separately created instance; the Closing handler removes this form's name from
    ''' FORM_OPEN_ARRAYLIST through it.
    ''' </summary>
    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2

    ''' <summary>
    ''' Only PAY and COLLECT are ever assigned in this form; a CONTRA value would match no Case in
    ''' the grid reload or note copy, leaving the grid layout and note text as they were.
    ''' </summary>
    Private Enum eType

        PAY
        COLLECT
        CONTRA

    End Enum

    ''' <summary>
    ''' Decides the grid layout and caption and whether txtTransactNote shows the from-note or the
    ''' to-note of the current row.
    ''' </summary>
    Private eInstalmentType As eType

#End Region

#Region " 表單設定 " ' 洗底, 表單設定 等動作

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Must run before sbrApplyConfig, because the grid caption set there is translated through
    ''' clsEagle, whose Translate data is assigned here.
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

        ' LoadPeriod fills the list first so that setting Text to DATA_PERIOD can select a
        ' matching entry.
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        ' The date pickers start at the bounds clsNebula derives from DATA_PERIOD, the same range
        ' the document combos are loaded with below.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

    End Sub

    ''' <summary>
    ''' Sets each combo's fixed filters and loads its data once; later reloads in
    ''' batReload_PurchaseFCB and batReload_SaleFCB change only the clear/done flag and the date
    ''' range.
    ''' </summary>
    Private Sub sbrApplyConfig()

        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier ' Mustn't Reset by Reset Button
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID ' Mustn't Reset by Reset Button
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbSupplier
            .DisplayField = FieldComboBox.eField.Supplier
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.Supplier
            .LoadDataSet()
        End With

        ' The purchase, bill and buy combos start with only uncleared or undone documents inside
        ' the data period; chkClearPaid later flips this.
        With fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .LoadDataSet()
        End With

        With fcbBillNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindByBill = FieldComboBox.eBoolean.Yes
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
        End With

        With fcbBuyNo
            .DisplayField = FieldComboBox.eField.BuyNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BuyNo
            .LoadDataSet()
        End With

        '------

        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer ' Mustn't Reset by Reset Button
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID ' Mustn't Reset by Reset Button
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCustomer
            .DisplayField = FieldComboBox.eField.Customer
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.Customer
            .LoadDataSet()
        End With

        ' The sale-side combos mirror the purchase side, with the customer taking the place of the
        ' supplier.
        With fcbOrderNo
            .DisplayField = FieldComboBox.eField.OrderNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.OrderNo
            .LoadDataSet()
        End With

        With fcbInvoiceNo
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
        End With

        With fcbSaleNo
            .DisplayField = FieldComboBox.eField.SaleNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()
        End With

        ' The initial layout is the pay style, matching eInstalmentType = PAY set in Load before
        ' the first reload.
        With grdInstalment
            .ShowColumn = InstalmentGrid.eGridStyle.PayInstalment_Auto
            .CaptionText = clsEagle.譯句子("Instalment: ")
        End With

    End Sub

    Private Sub sbrControlSetting()

        'Find all Control in form
        For Each ctlForm In Me.Controls

            Call sbrScanControl(ctlForm)

        Next

    End Sub

    ''' <summary>
    ''' Sets a translated help tooltip on the control, then recurses into it only when its runtime
    ''' type is listed in clsMDI.ContainerType, so controls nested in panels or group boxes get
    ''' tooltips too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)

        With ctlAllControl

            'Default Help
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then

                For Each ctlContainer In .Controls

                    Call sbrScanControl(ctlContainer)

                Next

            End If

        End With

    End Sub

#End Region

#Region " 表單事件 " ' 表單事件

    ''' <summary>
    ''' The order matters: connection and period settings, then combo loading, then tooltips and
    ''' translation, then the first grid load, and only then bNotInitialize = True. Setting the flag
    ''' earlier would let the combo and date events raised during loading start extra reloads.
    ''' </summary>
    Private Sub frmInstalmentQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call sbrApplyOption()
        Call sbrApplyConfig()

        'Control Setting
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then

            Call sbrControlSetting()

        End If

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' The form opens in pay mode, so the first grid load uses the payment layout and the note
        ' box shows the from-note.
        eInstalmentType = eType.PAY
        Call batReload_grdInstalment_ByInstIDPeriod()
        Call sbrToText_InstalmentGrid()
        Call batReload_PurchaseFCB()
        Call batReload_SaleFCB()

        bNotInitialize = True

        Call sbrDataGuard()

        Call sbrVariable()

    End Sub

    ''' <summary>
    ''' Removes this form's name from FORM_OPEN_ARRAYLIST as it closes.
    ''' </summary>
    Private Sub frmInstalmentQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'Release Open Array List
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

#End Region

#Region " grdInstalment " ' grdInstalment 自設 Grid

    ''' <summary>
    ''' Reacts only after initialisation and when the grid is not in the middle of loading its data,
    ''' so row moves made by LoadInstalment do not copy notes.
    ''' </summary>
    Private Sub grdInstalment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInstalment.CurrentCellChanged

        If grdInstalment.NotLoadDataSet And bNotInitialize Then

            bCellChange = True

            Call sbrToText_InstalmentGrid()

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' A click on the cell that is already current raises no CurrentCellChanged, so MouseUp
    ''' refreshes the note in that case; after a real cell change, the flag makes it skip the
    ''' refresh.
    ''' </summary>
    Private Sub grdInstalment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdInstalment.MouseUp

        If Not bCellChange Then

            Call sbrToText_InstalmentGrid()

            Call sbrVariable()

        End If

        bCellChange = False

    End Sub

    Private Sub grdInstalment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInstalment.Leave

        bCellChange = False

    End Sub

#End Region

#Region " FCBs "

    ''' <summary>
    ''' Acts only on a numeric SelectedValue while the combo is not loading its data. The supplier
    ''' combo is moved to its first item and filtered to the chosen field; when a real field (value
    ''' &gt; 0) is chosen, its selection is cleared to 0. The purchase combos and grid are then
    ''' reloaded unless a reset is in progress.
    ''' </summary>
    Private Sub fcbFieldWithSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged

        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then

            bFieldSelect = True

            With fcbSupplier
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If fcbFieldWithSupplier.SelectedValue > 0 Then .SelectedValue = 0
            End With

            If Not bReset Then

                Call batReload_PurchaseFCB()
                Call batReload_grdInstalment_ByInstIDPeriod()

            End If

            bFieldSelect = False

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Narrows the purchase, bill and buy combos to the chosen supplier and clears their selection.
    ''' Supplier value 0 maps to -1 in ViewBySupplierID. bUnselectFCB keeps these resets from being
    ''' taken as document picks, so the grid is not reloaded here.
    ''' </summary>
    Private Sub fcbSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplier.SelectedIndexChanged

        If bNotInitialize And Not bReset Then

            bUnselectFCB = True

            With fcbPurchaseNo
                If fcbSupplier.SelectedValue = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = fcbSupplier.SelectedValue
                .SelectedValue = 0
            End With
            With fcbBillNo
                If fcbSupplier.SelectedValue = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = fcbSupplier.SelectedValue
                .SelectedValue = 0
            End With
            With fcbBuyNo
                If fcbSupplier.SelectedValue = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = fcbSupplier.SelectedValue
                .SelectedValue = 0
            End With

            bUnselectFCB = False

            Call sbrDataGuard()

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Same steps as the supplier field handler, applied to the customer combo and the sale-side
    ''' document combos.
    ''' </summary>
    Private Sub fcbFieldWithCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged

        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then

            bFieldSelect = True

            With fcbCustomer
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
                If fcbFieldWithCustomer.SelectedValue > 0 Then .SelectedValue = 0
            End With

            If Not bReset Then

                Call batReload_SaleFCB()
                Call batReload_grdInstalment_ByInstIDPeriod()

            End If

            bFieldSelect = False

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Customer counterpart of fcbSupplier_SelectedIndexChanged: order, invoice and sale combos are
    ''' filtered by customer ID (0 maps to -1) and cleared without reloading the grid.
    ''' </summary>
    Private Sub fcbCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomer.SelectedIndexChanged

        If bNotInitialize And Not bReset Then

            bUnselectFCB = True

            With fcbOrderNo
                If fcbCustomer.SelectedValue = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomer.SelectedValue
                .SelectedValue = 0
            End With
            With fcbInvoiceNo
                If fcbCustomer.SelectedValue = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomer.SelectedValue
                .SelectedValue = 0
            End With
            With fcbSaleNo
                If fcbCustomer.SelectedValue = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomer.SelectedValue
                .SelectedValue = 0
            End With

            bUnselectFCB = False

            Call sbrDataGuard()

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three purchase-side combos. Picking a document clears the other five
    ''' document combos, so the grid is filtered by at most one document. The mode is then switched
    ''' to PAY and the grid and note are reloaded.
    ''' </summary>
    Private Sub fcbPurchaseSeries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPurchaseNo.SelectedIndexChanged, fcbBillNo.SelectedIndexChanged, fcbBuyNo.SelectedIndexChanged

        If bNotInitialize And Not bUnselectFCB And Not bPeriodChange And Not bReset Then

            Call sbrUnselectOtherFCB(CType(sender, FieldComboBox).Name)

            eInstalmentType = eType.PAY
            Call batReload_grdInstalment_ByInstIDPeriod()
            Call sbrToText_InstalmentGrid()

            Call sbrDataGuard()

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Sale-side counterpart: the pick clears the other document combos, switches to COLLECT, and
    ''' reloads the grid with the collection layout.
    ''' </summary>
    Private Sub fcbSaleSeries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbOrderNo.SelectedIndexChanged, fcbInvoiceNo.SelectedIndexChanged, fcbSaleNo.SelectedIndexChanged

        If bNotInitialize And Not bUnselectFCB And Not bPeriodChange And Not bReset Then

            Call sbrUnselectOtherFCB(CType(sender, FieldComboBox).Name)

            eInstalmentType = eType.COLLECT
            Call batReload_grdInstalment_ByInstIDPeriod()
            Call sbrToText_InstalmentGrid()

            Call sbrDataGuard()

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Checking the box makes batReload_PurchaseFCB list cleared or done documents instead of open
    ''' ones; the grid is reloaded because any document selection was reset to 0.
    ''' </summary>
    Private Sub chkClearPaid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClearPaid.CheckedChanged

        If bNotInitialize And Not bReset Then

            Call batReload_PurchaseFCB()
            Call batReload_grdInstalment_ByInstIDPeriod()

            Call sbrDataGuard()

            Call sbrVariable()

        End If

    End Sub

    Private Sub chkClearCollect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClearCollect.CheckedChanged

        If bNotInitialize And Not bReset Then

            Call batReload_SaleFCB()
            Call batReload_grdInstalment_ByInstIDPeriod()

            Call sbrDataGuard()

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Copies the period's bounds into both date pickers under bPeriodChange, so their ValueChanged
    ''' handler stays idle. Everything is then reloaded once here.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged

        If bNotInitialize And Not bReset Then

            bPeriodChange = True

            'retrieve start and end date
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            Call batReload_PurchaseFCB()
            Call batReload_SaleFCB()
            Call batReload_grdInstalment_ByInstIDPeriod()
            Call sbrToText_InstalmentGrid()

            bPeriodChange = False

            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Keeps From no later than Till by moving the other picker. For example, if From is moved to
    ''' day 15 while Till is day 10, Till becomes day 15. That assignment raises ValueChanged again,
    ''' this time for dteDateTill, and that call passes the check and reloads as well.
    ''' </summary>
    Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged

        If bNotInitialize And Not bPeriodChange And Not bReset Then

            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then

                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then

                    dteDateTill.Value = dteDateFrom.Value.Date

                End If

            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then

                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then

                    dteDateFrom.Value = dteDateTill.Value.Date

                End If

            End If

            ' The document combos are reloaded from pcbPeriod's dates, not from the pickers; only
            ' the grid uses the picker range.
            Call batReload_PurchaseFCB()
            Call batReload_SaleFCB()
            Call batReload_grdInstalment_ByInstIDPeriod()
            Call sbrToText_InstalmentGrid()

            Call sbrVariable()

        End If

    End Sub

#End Region

#Region " FormContextMenu " ' 表單的 ContextMenu 項目

    ''' <summary>
    ''' Opens the label editor for this form. An empty rsNewText means nothing is applied. Otherwise
    ''' the affected controls are retranslated, clsEagle's Translate is reassigned from
    ''' TRANSLATE_DATASET, and when rbReverse is set the whole form is retranslated.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If Not .rsNewText = "" Then

                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse Then

                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

                End If

            End If

            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' 讀幫助 fills psHelpTipTitle and psHelpTipNote on clsEagle, which are read straight after into
    ''' the help dialog's text boxes.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region

#Region " dyReload "

    ''' <summary>
    ''' Reloads the three purchase-side combos for the current period and chkClearPaid state, then
    ''' reapplies the supplier view and clears each selection. The View settings are applied after
    ''' LoadDataSet and the Find settings before it. bUnselectFCB is held so the SelectedValue = 0
    ''' assignments do not reach fcbPurchaseSeries_SelectedIndexChanged.
    ''' </summary>
    Private Sub batReload_PurchaseFCB()

        bUnselectFCB = True

        With fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNo
            ' With chkClearPaid checked, the combo lists cleared documents; unchecked, only
            ' uncleared ones.
            If chkClearPaid.Checked Then .FindByClear = FieldComboBox.eBoolean.Yes Else .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = pcbPeriod.pyDateFrom
            .FindTillDate = pcbPeriod.pyDateTill
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .LoadDataSet()
            .ViewOrPurchaseInstIDZero = True
            If fcbSupplier.SelectedValue = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = fcbSupplier.SelectedValue
            .ViewByPaid = FieldComboBox.eBoolean.Yes
            .SelectedValue = 0
        End With

        With fcbBillNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            If chkClearPaid.Checked Then .FindByDone = FieldComboBox.eBoolean.Yes Else .FindByDone = FieldComboBox.eBoolean.No
            .FindByBill = FieldComboBox.eBoolean.Yes
            .FindFromDate = pcbPeriod.pyDateFrom
            .FindTillDate = pcbPeriod.pyDateTill
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
            .ViewOrBillInstIDZero = True
            If fcbSupplier.SelectedValue = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = fcbSupplier.SelectedValue
            .ViewByPaid = FieldComboBox.eBoolean.Yes
            .SelectedValue = 0
        End With

        With fcbBuyNo
            .DisplayField = FieldComboBox.eField.BuyNo
            If chkClearPaid.Checked Then .FindByDone = FieldComboBox.eBoolean.Yes Else .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = pcbPeriod.pyDateFrom
            .FindTillDate = pcbPeriod.pyDateTill
            .DisplayField = FieldComboBox.eField.BuyNo
            .LoadDataSet()
            .ViewOrBuyInstIDZero = True
            If fcbSupplier.SelectedValue = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = fcbSupplier.SelectedValue
            .ViewByPaid = FieldComboBox.eBoolean.Yes
            .SelectedValue = 0
        End With

        bUnselectFCB = False

    End Sub

    ''' <summary>
    ''' Sale-side counterpart of batReload_PurchaseFCB, driven by chkClearCollect and the customer
    ''' selection, with the same flag guarding the SelectedValue resets.
    ''' </summary>
    Private Sub batReload_SaleFCB()

        bUnselectFCB = True

        With fcbOrderNo
            .DisplayField = FieldComboBox.eField.OrderNo
            If chkClearCollect.Checked Then .FindByClear = FieldComboBox.eBoolean.Yes Else .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = pcbPeriod.pyDateFrom
            .FindTillDate = pcbPeriod.pyDateTill
            .DisplayField = FieldComboBox.eField.OrderNo
            .LoadDataSet()
            .ViewOrOrderInstIDZero = True
            If fcbCustomer.SelectedValue = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomer.SelectedValue
            .ViewOrInvoiceInstIDZero = False
            .ViewByCollected = FieldComboBox.eBoolean.Yes
            .SelectedValue = 0
        End With

        With fcbInvoiceNo
            .DisplayField = FieldComboBox.eField.InvoiceNo
            If chkClearCollect.Checked Then .FindByDone = FieldComboBox.eBoolean.Yes Else .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = pcbPeriod.pyDateFrom
            .FindTillDate = pcbPeriod.pyDateTill
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
            .ViewOrInvoiceInstIDZero = False
            If fcbCustomer.SelectedValue = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomer.SelectedValue
            .ViewOrInvoiceInstIDZero = False
            .ViewByCollected = FieldComboBox.eBoolean.Yes
            .SelectedValue = 0
        End With

        With fcbSaleNo
            .DisplayField = FieldComboBox.eField.SaleNo
            If chkClearCollect.Checked Then .FindByDone = FieldComboBox.eBoolean.Yes Else .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = pcbPeriod.pyDateFrom
            .FindTillDate = pcbPeriod.pyDateTill
            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()
            .ViewOrSaleInstIDZero = True
            If fcbCustomer.SelectedValue = 0 Then .ViewByCustomerID = -2 Else .ViewByCustomerID = fcbCustomer.SelectedValue
            .ViewOrInvoiceInstIDZero = False
            .ViewByCollected = FieldComboBox.eBoolean.Yes
            .SelectedValue = 0
        End With

        bUnselectFCB = False

    End Sub

    ''' <summary>
    ''' Builds the grid filter from the picker dates and the one document combo holding a value
    ''' above 0; every other document filter is left at -2. For example, with only fcbBillNo on ID
    ''' 37, FindByBillInstID is 37 and the other five stay -2. The layout and caption follow
    ''' eInstalmentType.
    ''' </summary>
    Private Sub batReload_grdInstalment_ByInstIDPeriod()

        With grdInstalment
            .FindFromTransactDate = dteDateFrom.Value.Date
            .FindTillTransactDate = dteDateTill.Value.Date

            .FindByPurchaseInstID = -2
            .FindByBillInstID = -2
            .FindByBuyInstID = -2
            .FindByOrderInstID = -2
            .FindByInvoiceInstID = -2
            .FindBySaleInstID = -2

            If fcbPurchaseNo.SelectedValue > 0 Then .FindByPurchaseInstID = fcbPurchaseNo.SelectedValue
            If fcbBillNo.SelectedValue > 0 Then .FindByBillInstID = fcbBillNo.SelectedValue
            If fcbBuyNo.SelectedValue > 0 Then .FindByBuyInstID = fcbBuyNo.SelectedValue
            If fcbOrderNo.SelectedValue > 0 Then .FindByOrderInstID = fcbOrderNo.SelectedValue
            If fcbInvoiceNo.SelectedValue > 0 Then .FindByInvoiceInstID = fcbInvoiceNo.SelectedValue
            If fcbSaleNo.SelectedValue > 0 Then .FindBySaleInstID = fcbSaleNo.SelectedValue

            Select Case eInstalmentType

                Case eType.PAY

                    .ShowColumn = InstalmentGrid.eGridStyle.PayInstalment_Auto
                    .CaptionText = clsEagle.譯句子("Payment / Instalment: ")

                Case eType.COLLECT

                    .ShowColumn = InstalmentGrid.eGridStyle.CollectInstalment_Auto
                    .CaptionText = clsEagle.譯句子("Collection / Instalment: ")

            End Select

            .LoadInstalment()

            ' After loading, the last row is made current when any row is visible. For example,
            ' with 5 rows the current index becomes 4. TransferToVariable then reads that row.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1

            .TransferToVariable()

            Select Case eInstalmentType

                Case eType.PAY
                    .CaptionText = clsEagle.譯句子("Payment / Instalment: ")

                Case eType.COLLECT
                    .CaptionText = clsEagle.譯句子("Collection / Instalment: ")

            End Select

        End With

    End Sub


    ''' <summary>
    ''' Matches by control name, so renaming any document combo requires updating these Case labels.
    ''' The flag stops each SelectedValue = 0 from re-entering the series handlers.
    ''' </summary>
    Private Sub sbrUnselectOtherFCB(ByVal FieldComboBoxName As String)

        bUnselectFCB = True

        Select Case FieldComboBoxName

            Case "fcbPurchaseNo"

                fcbBillNo.SelectedValue = 0
                fcbBuyNo.SelectedValue = 0
                fcbOrderNo.SelectedValue = 0
                fcbInvoiceNo.SelectedValue = 0
                fcbSaleNo.SelectedValue = 0

            Case "fcbBillNo"

                fcbPurchaseNo.SelectedValue = 0
                fcbBuyNo.SelectedValue = 0
                fcbOrderNo.SelectedValue = 0
                fcbInvoiceNo.SelectedValue = 0
                fcbSaleNo.SelectedValue = 0

            Case "fcbBuyNo"

                fcbPurchaseNo.SelectedValue = 0
                fcbBillNo.SelectedValue = 0
                fcbOrderNo.SelectedValue = 0
                fcbInvoiceNo.SelectedValue = 0
                fcbSaleNo.SelectedValue = 0

            Case "fcbOrderNo"

                fcbPurchaseNo.SelectedValue = 0
                fcbBillNo.SelectedValue = 0
                fcbBuyNo.SelectedValue = 0
                fcbInvoiceNo.SelectedValue = 0
                fcbSaleNo.SelectedValue = 0

            Case "fcbInvoiceNo"

                fcbPurchaseNo.SelectedValue = 0
                fcbBillNo.SelectedValue = 0
                fcbBuyNo.SelectedValue = 0
                fcbOrderNo.SelectedValue = 0
                fcbSaleNo.SelectedValue = 0

            Case "fcbSaleNo"

                fcbPurchaseNo.SelectedValue = 0
                fcbBillNo.SelectedValue = 0
                fcbBuyNo.SelectedValue = 0
                fcbOrderNo.SelectedValue = 0
                fcbInvoiceNo.SelectedValue = 0

        End Select

        bUnselectFCB = False

    End Sub
    
#End Region

#Region " 表單按鈕 " ' Button

    ''' <summary>
    ''' bReset blocks every change handler while filters, checkboxes, note, period and dates go back
    ''' to their defaults, then the three reloads run once explicitly. eInstalmentType is not reset,
    ''' so the grid keeps its last pay or collect layout.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        bReset = True

        fcbFieldWithSupplier.SelectedValue = 0
        fcbSupplier.SelectedValue = 0
        fcbFieldWithCustomer.SelectedValue = 0
        fcbCustomer.SelectedValue = 0
        chkClearPaid.Checked = False
        chkClearCollect.Checked = False
        txtTransactNote.ResetText()
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        Call batReload_PurchaseFCB()
        Call batReload_SaleFCB()
        Call batReload_grdInstalment_ByInstIDPeriod()

        bReset = False

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

#End Region

#Region " sbr & fx 私有程序 & 私有函數 " ' sbr = Private Sub 不傳回資料  fx = Private Function 傳回資料

    ''' <summary>
    ''' Refreshes the grid's current-row values, then shows the from-note in pay mode or the to-note
    ''' in collect mode; any other mode leaves the text box unchanged.
    ''' </summary>
    Private Sub sbrToText_InstalmentGrid()

        With grdInstalment

            .TransferToVariable()

            Select Case eInstalmentType
                Case eType.PAY
                    txtTransactNote.Text = .ptFromTransactNote
                Case eType.COLLECT
                    txtTransactNote.Text = .ptToTransactNote
            End Select
        End With

    End Sub

    Private Function fxInstructionDataError() As Boolean
    End Function

    Private Function fxItemDataError() As Boolean
    End Function

    Private Sub sbrDataGuard()

    End Sub

#End Region

End Class
