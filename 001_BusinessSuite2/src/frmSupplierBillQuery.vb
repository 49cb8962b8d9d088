' Lets the user query supplier bills in grdSupplierBill, filtered by bill-date and payment-date
' ranges, a field, a supplier and paid status, and narrowed further by bill number and receive
' number. On load it copies connection and period settings into the helper objects, sets up each
' filter combo and the grid's starting filter, then loads the grid once. Every filter handler
' follows the same path: rebuild any dependent combos, call
' batReloadView_grdSupplierBillByPeriodSupplierID to push the current filter values into the grid
' and reload it, then call sbrToText_SupplierBillGrid to refresh the supplier label. The Boolean
' flags bNotInitialize, bReset, bPeriodChange, bFieldSelect and bCellChange make handlers skip
' their work while the code itself is changing controls, so nested events do not start extra
' reloads.
Option Explicit On

Imports System.ComponentModel

Public Class frmSupplierBillQuery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives connection and translation settings in sbrApplyOption, so it must be configured
    ''' before any caption or help text is translated through it.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    Private yDateFrom As Date
    Private yDateTill As Date

    ''' <summary>
    ''' Stays False until the end of frmSupplierBillQuery_Load, so the period, date and checkbox
    ''' handlers ignore the value changes made during setup.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True while pcbPeriod_SelectedIndexChanged writes the four date pickers, so the date handler
    ''' skips its reload for each write and the period handler reloads once at the end.
    ''' </summary>
    Private bPeriodChange As Boolean
    ''' <summary>
    ''' Set while the field handler rebuilds the supplier list, so the supplier handler ignores the
    ''' SelectedIndexChanged that the rebuild raises, because the field handler runs the same
    ''' cascade itself.
    ''' </summary>
    Private bFieldSelect As Boolean
    Private bCategorySelect As Boolean
    ''' <summary>
    ''' Set by CurrentCellChanged and cleared by MouseUp, so a click that moves to another row is
    ''' handled once and a click on the current row is still handled by MouseUp.
    ''' </summary>
    Private bCellChange As Boolean

    ''' <summary>
    ''' True for the whole of btnReset_Click, so the many control resets inside it do not each
    ''' reload the grid.
    ''' </summary>
    Private bReset As Boolean

    ''' <summary>
    ''' Shared loop variables for sbrControlSetting and sbrScanControl; each control is passed to
    ''' the recursive call by value.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

#Region " Supplier Bill MDI "
    Private MDI As New mdiBusinessSuite2
#End Region

#Region " Variables "
    ''' <summary>
    ''' Only runs when the MDI DESIGN flag is on. It shows the selected receive, bill and supplier
    ''' values in the title bar, and it is called at the end of every handler so the title follows
    ''' the selection.
    ''' </summary>
    Private Sub sbrVariable()

        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "RecInst: " & fcbReceiveNo.SelectedValue & "InvInst: " & fcbBillDebitNo.SelectedValue & _
            "  Sup: " & fcbSupplierWithBillDebit.SelectedValue
        End If
    End Sub
#End Region

#Region " Apply Option and Configuration before Form Load"
    ''' <summary>
    ''' Must run before sbrApplyConfig, because that method translates the grid caption through
    ''' clsEagle, which needs Translate set here. Both period combos and all four date pickers start
    ''' on the current data period.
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

        With pcbBillPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        ' These assignments raise ValueChanged, but bNotInitialize is still False, so no reload
        ' happens.
        dteBillDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteBillDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        With pcbPaymentPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dtePaymentDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dtePaymentDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

    End Sub
    ''' <summary>
    ''' Sets the date format and then configures each combo's filter criteria before its
    ''' LoadDataSet. The grid only gets its starting filter here; its first LoadSupplierBill happens
    ''' later through batReloadView_grdSupplierBillByPeriodSupplierID in Load.
    ''' </summary>
    Private Sub sbrApplyConfig()

        dteBillDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteBillDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dtePaymentDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dtePaymentDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID

            'DisplayField need before LoadDataSet
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbSupplierWithBillDebit
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByBill = FieldComboBox.eBoolean.Yes
            .FindByDone = FieldComboBox.eBoolean.No

            'DisplayField need before LoadDataSet
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With fcbReceiveNo
            .DisplayField = FieldComboBox.eField.ReceiveNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID

            ' The receive and bill number lists are limited to the data period once. Unlike the
            ' grid, the date-picker handlers do not filter them again.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

            'DisplayField need before LoadDataSet
            .DisplayField = FieldComboBox.eField.ReceiveNo
            .LoadDataSet()
            .ViewOrReceiveInstIDZero = True
        End With

        With fcbBillDebitNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindByBill = FieldComboBox.eBoolean.Yes

            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

            'DisplayField need before LoadDataSet
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
            .ViewOrBillInstIDZero = True

        End With

        'Need Before LoadSupplierBill of grdSupplierBill
        With grdSupplierBill
            .ShowColumn = SupplierBillGrid.eGridStyle.SupplierBillQuery_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByBillPaymentDone = SupplierBillGrid.eBoolean.No
            .FindByBill = SupplierBillGrid.eBoolean.Yes
            .FindFromBillDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillBillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindFromPaymentDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillPaymentDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .CaptionText = clsEagle.譯句子("Supplier Bill: ")
            .ShowColumn = SupplierBillGrid.eGridStyle.SupplierBillQuery_Auto
        End With
    End Sub
#End Region

#Region " Set ToolTip of All Controls "
    ''' <summary>
    ''' Walks the top-level controls. sbrScanControl goes down only into controls whose type is in
    ''' clsMDI.ContainerType, so children of any other type get no tooltip.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ' The help text is looked up by form name and control name and is then translated
            ' before it becomes the tooltip.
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
    ''' Order matters: options before config, tooltips and translation after the controls exist, the
    ''' first grid load after the combos are loaded, and bNotInitialize set last so events raised
    ''' during setup are ignored.
    ''' </summary>
    Private Sub frmSupplierBillQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()

        '次要：Tool Tip  *****
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then sbrControlSetting()

        '主要：翻譯介面工作 *****
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' -1 is the same value batView_fcbBillDebitNo_fcbReceiveNo_BySupplier assigns when the
        ' selected supplier is 0, so both number lists start in that state.
        fcbReceiveNo.ViewBySupplierID = -1
        fcbBillDebitNo.ViewBySupplierID = -1

        batReloadView_grdSupplierBillByPeriodSupplierID()

        sbrToText_SupplierBillGrid()

        bNotInitialize = True

        'Variable
        Call sbrVariable()

    End Sub
    ''' <summary>
    ''' Removes this form's name from the MDI's shared FORM_OPEN_ARRAYLIST when the form closes,
    ''' including when btnExit_Click calls Close.
    ''' </summary>
    Private Sub frmSupplierBillQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

#Region " Datagrid Focus "
    ''' <summary>
    ''' Acts only when grdSupplierBill.NotLoadDataSet is True. It sets bCellChange so the MouseUp of
    ''' the same click does not repeat the work.
    ''' </summary>
    Private Sub grdSupplierBill_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSupplierBill.CurrentCellChanged

        If Me.grdSupplierBill.NotLoadDataSet = True Then

            bCellChange = True
            sbrToText_SupplierBillGrid()
            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub
    ''' <summary>
    ''' Runs the refresh only when no CurrentCellChanged came before it, that is, when the click
    ''' landed on the row that was already current.
    ''' </summary>
    Private Sub grdSupplierBill_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSupplierBill.MouseUp

        If bCellChange = False Then 'IF MouseClick Row that is same Current Row(No Command CurrentCellChanged), don't make any Command

            If Me.grdSupplierBill.NotLoadDataSet = True Then

                Call sbrToText_SupplierBillGrid()
            End If

            Call sbrDataGuard()
            Call sbrVariable()

        End If

        ' Always cleared, so the next click is judged on its own.
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Clears the flag when a cell change, for example from the keyboard, had no MouseUp after it;
    ''' otherwise the next click on the grid would be skipped.
    ''' </summary>
    Private Sub grdSupplierBill_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSupplierBill.Leave
        bCellChange = False
    End Sub

#End Region

#Region " FieldCombobox (Filtering) "
    ''' <summary>
    ''' Acts only when SelectedValue is numeric, the combo reports NotLoadDataSet and no reset is
    ''' running. The supplier list is rebuilt first because the number lists and the grid filter
    ''' read the supplier combo's value.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged

        If IsNumeric(fcbFieldWithSupplier.SelectedValue) = True And fcbFieldWithSupplier.NotLoadDataSet = True And bReset = False Then

            ' Raised before the supplier list is rebuilt, so fcbSupplierName_SelectedIndexChanged
            ' skips the event that rebuild raises.
            bFieldSelect = True

            batReloadView_fcbSupplierWithBillDebitByPaidField()

            batView_fcbBillDebitNo_fcbReceiveNo_BySupplier()

            batReloadView_grdSupplierBillByPeriodSupplierID()

            sbrToText_SupplierBillGrid()

            bFieldSelect = False

            Call sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Narrows the bill and receive number lists to the chosen supplier, then reloads the grid with
    ''' the new FindBySupplierID.
    ''' </summary>
    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithBillDebit.SelectedIndexChanged

        If IsNumeric(fcbSupplierWithBillDebit.SelectedValue) = True And fcbSupplierWithBillDebit.NotLoadDataSet = True And bFieldSelect <> True And bReset = False Then

            batView_fcbBillDebitNo_fcbReceiveNo_BySupplier()

            batReloadView_grdSupplierBillByPeriodSupplierID()

            sbrToText_SupplierBillGrid()

            Call sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Does not call batReloadView_grdSupplierBillByPeriodSupplierID; it only changes the grid's
    ''' ViewByBillInstID.
    ''' </summary>
    Private Sub fcbBillNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbBillDebitNo.SelectedIndexChanged

        If IsNumeric(fcbBillDebitNo.SelectedValue) = True And fcbBillDebitNo.NotLoadDataSet = True And bReset = False Then

            grdSupplierBill.ViewByBillInstID = CInt(fcbBillDebitNo.SelectedValue)

            Call sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Same as the bill number handler, but it sets ViewByReceiveInstID.
    ''' </summary>
    Private Sub fcbReceiveNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbReceiveNo.SelectedIndexChanged

        If IsNumeric(fcbReceiveNo.SelectedValue) = True And fcbReceiveNo.NotLoadDataSet = True And bReset = False Then

            grdSupplierBill.ViewByReceiveInstID = CInt(fcbReceiveNo.SelectedValue)

            Call sbrVariable()
        End If
    End Sub

#End Region

#Region " Find Period "
    ''' <summary>
    ''' Shared by both period combos. It copies both combos' ranges into all four pickers, not only
    ''' the pair that changed.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbBillPeriod.SelectedIndexChanged, pcbPaymentPeriod.SelectedIndexChanged

        If bNotInitialize = True And bReset = False Then

            bPeriodChange = True

            dteBillDateFrom.Value = pcbBillPeriod.pyDateFrom
            dteBillDateTill.Value = pcbBillPeriod.pyDateTill

            dtePaymentDateFrom.Value = pcbPaymentPeriod.pyDateFrom
            dtePaymentDateTill.Value = pcbPaymentPeriod.pyDateTill

            batReloadView_grdSupplierBillByPeriodSupplierID()

            sbrToText_SupplierBillGrid()

            bPeriodChange = False

            Call sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Keeps From no later than Till for the pair that holds the changed picker, by moving the
    ''' other end. If bill From is moved three days past Till, Till is set to the new From. That
    ''' assignment raises this handler again; its condition is then false, so the correction stops
    ''' after one step.
    ''' </summary>
    Private Sub dteDateFrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteBillDateFrom.ValueChanged, dteBillDateTill.ValueChanged, dtePaymentDateFrom.ValueChanged, dtePaymentDateTill.ValueChanged

        If bNotInitialize = True And bPeriodChange = False And bReset = False Then

            ' Compares only the Date part, so the time of day never causes a correction.
            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dtePaymentDateFrom" AndAlso dtePaymentDateFrom.Value.Date > dtePaymentDateTill.Value.Date Then

                dtePaymentDateTill.Value = dtePaymentDateFrom.Value.Date
            End If

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dtePaymentDateTill" AndAlso dtePaymentDateFrom.Value.Date > dtePaymentDateTill.Value.Date Then

                dtePaymentDateFrom.Value = dtePaymentDateTill.Value.Date
            End If

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteBillDateFrom" AndAlso dteBillDateFrom.Value.Date > dteBillDateTill.Value.Date Then

                dteBillDateTill.Value = dteBillDateFrom.Value.Date
            End If

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteBillDateTill" AndAlso dteBillDateFrom.Value.Date > dteBillDateTill.Value.Date Then

                dteBillDateFrom.Value = dteBillDateTill.Value.Date
            End If

            batReloadView_grdSupplierBillByPeriodSupplierID()
            sbrToText_SupplierBillGrid()

            Call sbrVariable()
        End If

    End Sub
#End Region

#Region " Reload "
    ''' <summary>
    ''' Not gated by bReset apart from the grid reload, so the uncheck in btnReset_Click still
    ''' rebuilds the supplier list and the bill number list for unpaid bills.
    ''' </summary>
    Private Sub chkPaid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBillPaymentDone.CheckedChanged

        If bNotInitialize = True Then

            batReloadView_fcbSupplierWithBillDebitByPaidField()

            fcbReceiveNo.ViewBySupplierID = -1

            With fcbBillDebitNo
                If chkBillPaymentDone.Checked = True Then

                    'Find by ShowBillPaymentDone YES
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    'Find Bill not Payment yet(Default)
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                'DisplayField need before LoadDataSet
                .DisplayField = FieldComboBox.eField.BillDebitNo
                ' The bill number list is reloaded with the Done filter that matches the checkbox,
                ' then narrowed again to the current supplier below.
                .LoadDataSet()
            End With

            batView_fcbBillDebitNo_fcbReceiveNo_BySupplier()

            If bReset = False Then

                batReloadView_grdSupplierBillByPeriodSupplierID()
                sbrToText_SupplierBillGrid()

                Call sbrVariable()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Changes only the grid filter; batReloadView_grdSupplierBillByPeriodSupplierID turns a
    ''' checked box into FindBySupplierID 0.
    ''' </summary>
    Private Sub chkAllSupplier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSupplier.CheckedChanged

        If bNotInitialize = True And bReset = False Then

            batReloadView_grdSupplierBillByPeriodSupplierID()
            sbrToText_SupplierBillGrid()

            Call sbrVariable()
        End If
    End Sub
#End Region

#Region " ChangeLabel/ Help "
    ''' <summary>
    ''' Changes only the affected control when the new text is not empty. When rbReverse is set, it
    ''' also restores the grid column style and translates the whole form again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse = True Then
                    Me.grdSupplierBill.ShowColumn = SupplierBillGrid.eGridStyle.SupplierBillQuery_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelp As New frmHelp

        With frmHelp
            ' Help is looked up with the form name passed as both arguments, so the dialog shows
            ' form-level help rather than help for a control.
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()

            .Dispose()
        End With
    End Sub

#End Region

#Region " Subroutine "
    ''' <summary>
    ''' Picks paid or unpaid suppliers from chkBillPaymentDone, reloads the list, then applies the
    ''' selected field as a view filter.
    ''' </summary>
    Private Sub batReloadView_fcbSupplierWithBillDebitByPaidField()

        With fcbSupplierWithBillDebit
            If chkBillPaymentDone.Checked = True Then

                'Find by FieldPaidStatus YES
                .FindByDone = FieldComboBox.eBoolean.Yes
            Else
                'Find Supplier with Bill not Payment yet(Default)
                .FindByDone = FieldComboBox.eBoolean.No
            End If
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .LoadDataSet()

            ' After the reload, selection moves back to the first entry if it sits anywhere else.
            If .SelectedIndex > 0 Then .SelectedIndex = 0 'Filtered DataSet
            .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)

            ' When a field is chosen, the supplier is set to 0, which the other methods treat as
            ' no supplier selected.
            If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then

                .SelectedValue = 0
            End If
        End With

    End Sub
    ''' <summary>
    ''' Supplier 0 maps to ViewBySupplierID -1; any other value is passed through. For supplier 42,
    ''' both lists view 42. In both cases each list's selection returns to 0.
    ''' </summary>
    Private Sub batView_fcbBillDebitNo_fcbReceiveNo_BySupplier()

        'Find BillNo BySupplier
        With fcbBillDebitNo
            If CInt(fcbSupplierWithBillDebit.SelectedValue) = 0 Then

                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = CInt(fcbSupplierWithBillDebit.SelectedValue)
            End If

            .SelectedValue = 0
        End With

        'Find ReceiveNo BySupplier
        With fcbReceiveNo
            If CInt(fcbSupplierWithBillDebit.SelectedValue) = 0 Then

                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = CInt(fcbSupplierWithBillDebit.SelectedValue)
            End If

            .SelectedValue = 0
        End With

    End Sub
    ''' <summary>
    ''' Reads every filter from the controls, so it can be called after any change. The picker
    ''' values are cut to their Date part before they reach the grid.
    ''' </summary>
    Private Sub batReloadView_grdSupplierBillByPeriodSupplierID()

        With grdSupplierBill
            'Find Filter(No effect Option)
            .FindFromBillDate = dteBillDateFrom.Value.Date
            .FindTillBillDate = dteBillDateTill.Value.Date
            .FindFromPaymentDate = dtePaymentDateFrom.Value.Date
            .FindTillPaymentDate = dtePaymentDateTill.Value.Date

            .FindByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
            ' With the box checked, the value is 0. With field 0 and supplier 0, it is -1.
            ' Otherwise it is the supplier's value: field 3 with supplier 0 gives 0, and supplier
            ' 42 gives 42.
            If chkAllSupplier.Checked = True Then

                .FindBySupplierID = 0

            Else
                If CInt(fcbFieldWithSupplier.SelectedValue) = 0 And CInt(fcbSupplierWithBillDebit.SelectedValue) = 0 Then

                    .FindBySupplierID = -1

                Else
                    .FindBySupplierID = CInt(fcbSupplierWithBillDebit.SelectedValue)

                End If
            End If


            If chkBillPaymentDone.Checked = True Then

                .FindByBillPaymentDone = SupplierBillGrid.eBoolean.Yes
            Else
                .FindByBillPaymentDone = SupplierBillGrid.eBoolean.No
            End If
            .LoadSupplierBill()

            ' The guard avoids setting a row index on an empty grid; with 5 rows the current row
            ' becomes index 4, the last one.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1

            .TransferToVariable()

            ' The bill and receive number views are applied after LoadSupplierBill, from the
            ' combos' current selection.
            .ViewByReceiveInstID = CInt(fcbReceiveNo.SelectedValue)
            .ViewByBillInstID = CInt(fcbBillDebitNo.SelectedValue)
        End With

    End Sub
    ''' <summary>
    ''' bReset is raised first, so each control change below skips its own grid reload. The supplier
    ''' list and the grid are then rebuilt once, at the end.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        bReset = True

        chkBillPaymentDone.Checked = False
        chkAllSupplier.Checked = False
        fcbFieldWithSupplier.SelectedValue = 0
        fcbSupplierWithBillDebit.SelectedValue = 0

        fcbReceiveNo.ViewBySupplierID = -1
        fcbBillDebitNo.ViewBySupplierID = -1

        With pcbBillPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dteBillDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteBillDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        With pcbPaymentPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dtePaymentDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dtePaymentDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        batReloadView_fcbSupplierWithBillDebitByPaidField()


        batReloadView_grdSupplierBillByPeriodSupplierID()

        sbrToText_SupplierBillGrid()

        ' Cleared only after the final reload, so later changes by the user are handled normally.
        bReset = False

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' TransferToVariable runs first so psCompanyNameBranch holds the grid's values before it is
    ''' shown after the translated prefix.
    ''' </summary>
    Private Sub sbrToText_SupplierBillGrid()
        With grdSupplierBill

            .TransferToVariable()

            pnlSupplierNameBranch.Text = clsEagle.譯縮寫("Supplier: ") & .psCompanyNameBranch
        End With
    End Sub
#End Region

    Private Sub sbrDataGuard()

    End Sub
End Class
