' Queries remittance transactions for the current organization over a date range, optionally
' narrowed by account type and account, and shows the current row's note plus debit, credit and
' balance totals. Load applies settings, configures the combo boxes and grid, does a first reload,
' and only then sets bNotInitialize so that later control events start to react. Every filter
' change goes through batReload_grdTransactByPeriodAccount, which pushes the dates and account
' into the grid, reloads it, selects the last row and recomputes totals, followed by
' sbrToText_TransactGrid and sbrVariable. The flags bReset and bPeriodChange stop the handlers
' from cascading while several controls are set in code at once.
Imports NebulaClassLibrary.NebulaClass
Public Class frmRemittanceQuery
    '設定變數
    '宣告變數
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Running sums rebuilt from zero by sbrCalculateTotal on each reload.
    ''' </summary>
    Private dTotalDebit, dTotalCredit As Decimal
    ''' <summary>
    ''' Loop variable of sbrCalculateTotal, kept as a field.
    ''' </summary>
    Private rwTransact As DataRow
    ''' <summary>
    ''' False until Load has done its first reload; the period, date, checkbox and grid-cell
    ''' handlers and sbrCalculateTotal do nothing while it is False, so events raised during setup
    ''' cause no reloads.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bFieldSelect As Boolean '設定fcbAccount是否用click選擇ComboBox
    ''' <summary>
    ''' True only for the duration of btnReset_Click, so the combo, period and date handlers skip
    ''' their own reloads and the reset reloads once.
    ''' </summary>
    Private bReset As Boolean '設定按下重置Button的狀態
    Private bCategorySelect As Boolean
    ''' <summary>
    ''' Set by CurrentCellChanged so the MouseUp that follows the same click does not refresh the
    ''' note a second time.
    ''' </summary>
    Private bCellChange As Boolean '表示grdTransact目前資料行中的有效單元格已发生更改
    ''' <summary>
    ''' True while the period handler writes both date pickers, so
    ''' dteDateFromTill_SelectedIndexChanged ignores those two ValueChanged events.
    ''' </summary>
    Private bPeriodChange As Boolean
    Private ctlForm As Control
    ''' <summary>
    ''' Shared by every recursion level of sbrScanControl; a nested call overwrites it, and nothing
    ''' reads it after the recursive call returns.
    ''' </summary>
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

#Region "Sub 宣告"
    '   sbr_宣告變數  宣告變數
    '   sbr_在title顯示參數  在title顯示參數 
    '   sbr_應用設置上  應用設置上
    '   sbr_應用設置下  應用設置下
    '   sbr_控制項目設置  控制項目設置
    '   bat_掃瞄控制項目  掃瞄控制項目
    Private Sub sbrVariable()
        ' Only when mdiBusinessSuite2.DESIGN is set does the title show the selected account ID;
        ' otherwise the call has no effect.
        If mdiBusinessSuite2.DESIGN Then
            Text = "AccID: " & CStr(fcbAccountWithTransact.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Copies connection and translation settings into clsEagle and clsMDI and sets the period and
    ''' dates; Load runs it before sbrApplyConfig, which already uses clsEagle for the grid caption.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY '設定資料目錄之位置
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME '設定服務器名稱
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        ' These assignments raise ValueChanged, but bNotInitialize is still False during Load, so
        ' no reload happens.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE '首先要改顯示格式,否則會出錯
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        '   sbr_applyConfig_組群資料
        With fcbAccountTypeWithAccount
            ' DisplayField is set both before and after the organization and FindByDiscon filters;
            ' LoadDataSet then fills the list with those filters applied.
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount '設定FieldComboBox之資料庫的值
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With
        '   sbr_applyConfig_戶口資料
        With fcbAccountWithTransact
            .DisplayField = FieldComboBox.eField.AccountWithTransact '設定FieldComboBox之資料庫的值
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountWithTransact
            .LoadDataSet()
            .ViewOrAccountIDZero = True
        End With

        'grdTransact
        With grdRemittance
            ' These dates come from the data period; batReload_grdTransactByPeriodAccount replaces
            ' them with the picker dates before each load.
            .ShowColumn = RemittanceGrid.eGridStyle.Remittance_Auto
            .FindByFromORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .SortBy = RemittanceGrid.eSortOrder.TransactDateID
            .AllowSorting = False
            .FindFromTransactDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillTransactDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindByContra = RemittanceGrid.eBoolean.No
            .CaptionText = clsEagle.譯句子("Transaction / Remittance: ")
            .ShowColumn = RemittanceGrid.eGridStyle.Remittance_Auto
        End With
    End Sub

    Private Sub sbrControlSetting() '設置控制項目
        ' Walks only the top-level controls; sbrScanControl handles the nesting.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Tooltip text is looked up by form name and control name through clsMDI.載幫助 and
            ' passed through clsEagle.譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Array.IndexOf compares Type objects, so only controls whose exact runtime type is
            ' listed in clsMDI.ContainerType have their children scanned; subclasses do not match.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region " frmRemittanceQuery_Load 進入程式"
    '   1.設定Option
    '   2.設置語言
    '   3.設置控制項目
    '   4.讀取資料庫
    '   5.設置TextField
    Private Sub frmTransactQueryLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '   sbr_applyOption_上()   應用設置
        sbrApplyOption()
        '   sbr_applyConfig_上()    應用設置
        sbrApplyConfig()

        ' Tooltips are built only when SHOW_TOOL_TIP is on; the form translation below runs either
        ' way.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            '   sbr_控制項目設置()  設置語言
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        '   bat_reload_grdTransact()   讀取資料到grdTransact
        batReload_grdTransactByPeriodAccount()
        ' Set after the first reload, so sbrCalculateTotal skipped that reload; the panels below
        ' are therefore written as zero even when the grid already has rows.
        bNotInitialize = True
        '   sbr_toText_TransactGrid()    設置TextBox資料
        sbrToText_TransactGrid()
        '   sbr_控制項目下()   設置控制項目下
        pnlTotalDebit.Text = clsEagle.譯句子("Total Debit: ") & Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        pnlTotalCredit.Text = clsEagle.譯句子("Total Credit: ") & Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        pnlBalance.Text = clsEagle.譯句子("Balance: ") & Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        '   sbr_在title顯示參數  設置變數
        sbrVariable()
    End Sub

#End Region

#Region " frmTransactQueryLite_Closing "
    Private Sub frmTransactQueryLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from FORM_OPEN_ARRAYLIST when the form closes, whether by
        ' btnExit or otherwise.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)  'ARRAY移除FORM
    End Sub

#End Region

#Region " grdTransact_CurrentCellChanged 與 grdTransact_MouseUp 與 grdTransact_Leave 互動的sub "
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_在title顯示參數  設置變數
    Private Sub grdTransact_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRemittance.CurrentCellChanged
        ' Acts only after initialization and while the grid is not loading; And evaluates both
        ' operands.
        If grdRemittance.NotLoadDataSet And bNotInitialize Then
            bCellChange = True '表示grdTransact目前資料行中的有效單元格已發生更改
            sbrToText_TransactGrid()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Example: a click on a new row raises CurrentCellChanged, which refreshes and sets
    ''' bCellChange; MouseUp then skips the refresh and clears the flag. A click on the same cell
    ''' refreshes here instead.
    ''' </summary>
    Private Sub grdTransact_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRemittance.MouseUp
        If Not bCellChange Then
            sbrToText_TransactGrid()
            sbrVariable()
        End If
        bCellChange = False '將變數設置為初始狀態，以便下次使用
    End Sub

    Private Sub grdTransact_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        bCellChange = False '將變數設置為初始狀態，以便下次使用
    End Sub

#End Region

#Region " fcbAccountTypeName Changed 事件"
    '   bat_reload_grdTransact()   讀取資料到grdTransact
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_在title顯示參數  設置變數
    Private Sub fcbAccountTypeName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbAccountTypeWithAccount.SelectedIndexChanged
        ' Rewrites the account combo: back to the first item, limited to the chosen account type,
        ' value 0. Those assignments can raise the account combo's handler; during a reset the
        ' grid reload is left to btnReset_Click.
        If IsNumeric(fcbAccountTypeWithAccount.SelectedValue) And fcbAccountTypeWithAccount.NotLoadDataSet Then '不在LoadDataSet中
            With fcbAccountWithTransact
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByAccountTypeIDMid = fcbAccountTypeWithAccount.SelectedValue
                .ViewOrCompanyIDZero = True
                .SelectedValue = 0
            End With
            If Not bReset Then
                batReload_grdTransactByPeriodAccount()
                sbrToText_TransactGrid()
            End If
            sbrVariable()
        End If
    End Sub

#End Region

#Region " fcbAccountWithTransact_SelectedIndexChanged事件"
    '   bat_reload_grdTransact()   讀取資料到grdTransact
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_在title顯示參數  設置變數
    Private Sub fcbAccountWithTransact_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbAccountWithTransact.SelectedIndexChanged
        ' The currency panel shows the symbol that clsEagle.取字串_依證 returns for the selected
        ' account from the ACCOUNT table.
        If IsNumeric(fcbAccountWithTransact.SelectedValue) And fcbAccountWithTransact.NotLoadDataSet And Not bReset Then '不在LoadDataSet中
            pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & clsEagle.取字串_依證(EagleClass.eTable.ACCOUNT, fcbAccountWithTransact.SelectedValue, EagleClass.eGetString.SYMBOL)
            batReload_grdTransactByPeriodAccount()
            If grdRemittance.VisibleRowCount > 0 Then
                grdRemittance.CurrentRowIndex = grdRemittance.RowCount - 1
            End If
            sbrToText_TransactGrid()
            sbrVariable()
        End If
    End Sub

#End Region

#Region " pcbPeriod_SelectedIndexChanged事件"
    '   bat_reload_grdTransact()   讀取資料到grdTransact
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_在title顯示參數  設置變數
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        ' bPeriodChange brackets the two picker writes, so the period's From and Till dates give
        ' one reload instead of three.
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            batReload_grdTransactByPeriodAccount()
            sbrToText_TransactGrid()
            bPeriodChange = False
            sbrVariable()
        End If
    End Sub

#End Region

#Region " dteDateFrom及dteDateTill_SelectedIndexChanged event"
    '   bat_reload_grdTransact()   讀取資料到grdTransact
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_在title顯示參數  設置變數
    Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        ' Keeps From no later than Till by moving the other picker. Example: Till 31 Mar, user
        ' sets From to 15 Apr, Till becomes 15 Apr; that write raises ValueChanged for
        ' dteDateTill, which reloads before this call's own reload.
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            ' The sender is identified by control Name, so the pickers must keep these exact
            ' names.
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then dteDateTill.Value = dteDateFrom.Value.Date
            End If
            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then dteDateFrom.Value = dteDateTill.Value.Date
            End If
            batReload_grdTransactByPeriodAccount()
            sbrToText_TransactGrid()
            sbrVariable()
        End If
    End Sub

#End Region

#Region " chkIncludeDiscon_CheckedChanged事件"
    '   bat_reload_grdTransact()   讀取資料到grdTransact
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_在title顯示參數  設置變數
    Private Sub chkIncludeDiscon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisconAccount.CheckedChanged
        ' Reloads both combo lists with FindByDiscon Yes when checked and No otherwise, then
        ' reloads the grid. bReset is not tested, so unchecking during a reset also runs this.
        If bNotInitialize Then
            '   sbr_applyConfig_組群資料
            With fcbAccountTypeWithAccount
                If chkDisconAccount.Checked Then
                    .FindByDiscon = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDiscon = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
                .LoadDataSet()
            End With
            '   sbr_applyConfig_戶口資料
            With fcbAccountWithTransact
                If chkDisconAccount.Checked Then
                    .FindByDiscon = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDiscon = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.AccountWithTransact
                .LoadDataSet()
            End With
            batReload_grdTransactByPeriodAccount()
            sbrToText_TransactGrid()
            '   sbr_在title顯示參數  設置變數
            sbrVariable()
        End If
    End Sub

#End Region

#Region " cmnChangeLabel_Click事件 改變語言用 "
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means nothing to apply. When rbReverse is set, resetting
            ' ShowColumn rebuilds the grid columns so their titles are translated again along with
            ' the whole form.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    '   bat_refreshLanguage() 重新翻譯grid的title
                    grdRemittance.ShowColumn = RemittanceGrid.eGridStyle.Remittance_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
        End With
        frmChangeLabel.Dispose()
    End Sub

#End Region

#Region " cmnHelp_Click事件"
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            ' 讀幫助 is keyed by the form name for both arguments; its result is read back from
            ' psHelpTipTitle and psHelpTipNote.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
        End With
        frmHelp.Dispose()
    End Sub
#End Region

#Region " bat_reload_grdTransactByPeriodAccount "
    Private Sub batReload_grdTransactByPeriodAccount()
        With grdRemittance
            .FindFromTransactDate = dteDateFrom.Value.Date
            .FindTillTransactDate = dteDateTill.Value.Date
            ' Example: SelectedValue 0 (no specific account) sets FindByFromAccID to -1;
            ' SelectedValue 12 sets 12.
            If CInt(fcbAccountWithTransact.SelectedValue) <= 0 Then
                .FindByFromAccID = -1
            Else
                .FindByFromAccID = CInt(fcbAccountWithTransact.SelectedValue)
            End If
            .LoadRemittance()
            If .VisibleRowCount > 0 Then
                ' Selects the last row when any row is visible, so TransferToVariable reads that
                ' row's values.
                .CurrentRowIndex = .RowCount - 1
            End If
            .TransferToVariable()
        End With
        ' Totals are recomputed after every reload; during Load this call does nothing, because
        ' bNotInitialize is still False.
        sbrCalculateTotal()
    End Sub

#End Region

#Region " btnReset_Click事件"
    '   sbr_reSet_前() 設置reSet前的propery
    '   sbr_toText_TransactGrid()    設置TextBox資料
    '   sbr_reSet_後() 設置reSet後的propery
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        '   sbr_reSet_前() 設置reSet前的propery
        bReset = True
        ' Unchecking raises chkIncludeDiscon_CheckedChanged, which reloads the lists and grid, as
        ' it ignores bReset.
        chkDisconAccount.Checked = False
        fcbAccountTypeWithAccount.SelectedValue = 0
        fcbAccountWithTransact.SelectedValue = 0
        txtTransactNote.ResetText()
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
        ' A single reload after every control is back at its default; the handlers of the
        ' assignments above skipped theirs because bReset is True.
        batReload_grdTransactByPeriodAccount()
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        '   sbr_reSet_後() 設置reSet後的propery
        bReset = False 'Reset完成
    End Sub

#End Region

#Region " btnExit_Click"
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " 顯示grdTransact的資料 "
    Private Sub sbrToText_TransactGrid()
        With grdRemittance
            .TransferToVariable()
            ' The note comes from the grid's current row after TransferToVariable copies its
            ' values.
            txtTransactNote.Text = .ptTransactRemitNote
        End With
    End Sub

#End Region

    Private Sub sbrCalculateTotal()
        ' Sums FromTransactDebit and FromTransactCredit over every row of dtRemittance_Transact.
        ' Example: debits 100 and 50, credit 200 give Debit 150, Credit 200, Balance 50 (credit
        ' minus debit).
        If bNotInitialize Then
            dTotalDebit = 0
            dTotalCredit = 0
            For Each rwTransact In grdRemittance.DataSet.Tables("dtRemittance_Transact").Rows
                dTotalDebit += CDec(rwTransact("FromTransactDebit"))
                dTotalCredit += CDec(rwTransact("FromTransactCredit"))
            Next
            pnlTotalDebit.Text = clsEagle.譯句子("Total Debit: ") & Format(dTotalDebit, mdiBusinessSuite2.FORMAT_CURRENCY)
            pnlTotalCredit.Text = clsEagle.譯句子("Total Credit: ") & Format(dTotalCredit, mdiBusinessSuite2.FORMAT_CURRENCY)
            pnlBalance.Text = clsEagle.譯句子("Balance: ") & Format(dTotalCredit - dTotalDebit, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
    End Sub
End Class
