' Lets the user record receiving discrepancies: a header (number, date, supplier, attention,
' remark) plus items that each tie one received material line to a signed shortage or excess
' quantity and an action choice. Selection events reload the two grids through the batReload_*
' methods. The sbrToText_* methods then copy the current grid row into the ID, quantity and flag
' fields, and sbrDataGuard enables or disables controls from those fields; sbrVariable runs last
' to refresh a debug caption. The fields are shared by every handler, so each change path repeats
' that same reload, copy, guard order. bNotInitialize blocks all event work until Load finishes,
' while bToTextSub, bReset and bReadInstruction stop programmatic updates from being counted as
' user edits. Data is read and written only through clsEagle calls, with settings read from the
' MDI object.
Partial Public Class frmReceivingDiscrepancy

#Region " 營業時間 Lite 收料差異表單程式原始碼 "
    ' 營業時間 Lite 收料差異表單程式原始碼

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' dReceiveQuantity holds the stored signed quantity of the selected item: excess minus
    ''' shortage, so a shortage of 5 is stored as -5. dExcessShort and dQuantityChange are working
    ''' values for btnCorrect_Click, and dResolveQuantity sets the lower bound of the quantity
    ''' boxes.
    ''' </summary>
    Private dQuantityChange, dWarehouseStock, dReceiveQuantity, dResolveQuantity, dExcessShort As Decimal

    ''' <summary>
    ''' IDs of the selected receive line, overwritten by whichever sbrToText_* routine ran last;
    ''' btnAdd, btnCorrect and btnDelete act on these values rather than reading the grids directly.
    ''' </summary>
    Private iReceiveID, iReceiveInstID, iPurchaseID, iMaterialID As Integer
    ''' <summary>
    ''' iDiscrepancySupID is taken from the supplier combo and passed as the supplier when a new
    ''' header is created; iCountAdd counts the number attempts in btnNew_Click.
    ''' </summary>
    Private iDiscrepancySupID, iCountAdd As Integer
    ''' <summary>
    ''' The attention and to texts are kept apart from the combo selections so that typed text is
    ''' what gets saved with the header, even when it matches no list entry.
    ''' </summary>
    Private sDiscrepancyNo, sDiscrepancyAttention, sDiscrepancyTo As String

    ''' <summary>
    ''' bNotInitialize stays False until the end of Load, and every handler checks it, so events
    ''' raised while Load fills controls do nothing. bFieldSelect keeps the supplier handler from
    ''' reloading in the middle of a field change. bCellChange pairs each CurrentCellChanged with
    ''' the MouseUp that follows it.
    ''' </summary>
    Private bNotInitialize, bKeyUpEvent, bFieldSelect, bCellChange As Boolean
    ''' <summary>
    ''' bReset is True during batReset and while one quantity box zeroes the other; bToTextSub is
    ''' True while a grid row is copied into controls. Both keep the change handlers from marking
    ''' the form dirty.
    ''' </summary>
    Private bReset, bToTextSub As Boolean
    ''' <summary>
    ''' bShipToStock comes from the selected row and decides whether stock is adjusted.
    ''' bDiscrepancyInstClear comes from the header and locks the whole header; bDiscrepancyClear
    ''' locks only the selected item.
    ''' </summary>
    Private bShipToStock, bDiscrepancyInstClear, bDiscrepancyClear As Boolean
    ''' <summary>
    ''' bReceiveInDiscrepancy is True when the selected receive line already has an item in the
    ''' current header; it decides between Add and Correct/Delete in sbrDataGuard.
    ''' </summary>
    Private bReceiveInDiscrepancy, bDateMustSequent As Boolean
    ''' <summary>
    ''' Saved action choices for the selected item, written back to the radio buttons when their
    ''' group is enabled again.
    ''' </summary>
    Private bToReturn, bToDispose, bToDebit, bToReplace As Boolean
    ''' <summary>
    ''' Set from clsEagle for the selected item; when True, sbrVerifyDiscrepancyType keeps the radio
    ''' groups disabled.
    ''' </summary>
    Private bStartResolve As Boolean
    ''' <summary>
    ''' The two changed flags are checked on Closing and cleared after each successful save. While
    ''' bReadInstruction is True, Instruction_Changed and sbrDataGuard do nothing.
    ''' </summary>
    Private bInstructionChanged, bItemChanged, bReadInstruction As Boolean
    Private rwReceiveDiscrepancy As DataRow

    Private mbrOkCancel, mbrYesNo As MsgBoxResult

    ''' <summary>
    ''' Loop variables for the control scan. ctlContainer is a field shared by the recursive calls;
    ''' each loop still walks its own collection.
    ''' </summary>
    Dim ctlForm, ctlContainer As Control
    Dim sFirstDiscrepancyNo As String
    ''' <summary>
    ''' Auto-number settings filled by sbrApplyInitialize and passed back to clsEagle whenever
    ''' btnNew asks for the next discrepancy number.
    ''' </summary>
    Dim iPrefixLen, iDigitLen, iDiscrepancyNoLen As Integer
    ''' <summary>
    ''' Source of connection details, organization, data period, display formats and translation
    ''' data for the whole form.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2  ' 營業時間 Lite 主表單
    Sub New()
        MyBase.New()

        ' 此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        ' 於 InitializeComponent() 呼叫後加入任何初始設定
    End Sub
    ''' <summary>
    ''' Only when MDI.DESIGN is set, writes the current IDs, stock and last success flag into the
    ''' form caption. Nearly every refresh path ends by calling it, so the caption follows the
    ''' state.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN Then ' 顯示相關變數 
            Text = "RecID:" & iReceiveID & "  RInstID:" & iReceiveInstID & _
            "  PurID:" & iPurchaseID & "  MatID:" & iMaterialID & _
            "  Stock" & dWarehouseStock & "  Success:" & clsEagle.pbSuccess
        End If
    End Sub
    ' 逐項指定常用屬性－參數選項必要屬性
    Private Sub sbrApplyOption()
        ' Connection settings must be on clsEagle before any of its lookups run, which is why Load
        ' calls this routine first.
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
            ' The option is read per organization from the connection values assigned just above.
            bDateMustSequent = .取選擇值("chkInventoryDateMustSequent", MDI.ORGANIZATION_ID)
        End With

        ' clsMDI needs its own connection values because it supplies the help text used for the
        ' tooltips.
        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With
    End Sub
    ' 逐項指定常用屬性－配置資訊屬性
    Private Sub sbrApplyConfig()
        dteDiscrepancyDate.CustomFormat = MDI.FORMAT_DATE

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        ' ViewOrSupplierIDZero is set after LoadDataSet, so it applies to the list that was just
        ' loaded.
        With fcbSupplierWithReceiveUnPaid
            .DisplayField = FieldComboBox.eField.SupplierWithReceiveUnPaid
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.SupplierWithReceiveUnPaid
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With fcbReceiveNoToBill
            .DisplayField = FieldComboBox.eField.ReceiveNoToBill
            .FindByBillOrgID = MDI.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.ReceiveNoToBill
            .LoadDataSet()
        End With

        ' The header list is filtered by organization, by FindByDone set to No, and by the period
        ' dates.
        With fcbDiscrepancyNo
            .DisplayField = FieldComboBox.eField.DiscrepancyNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DiscrepancyNo
            .LoadDataSet()
        End With

        With fcbDiscrepancyAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Supplier
            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        ' The receive grid is filtered by organization, by unfinished bills and by receive date in
        ' the period; LoadMaterialReceive is called later through
        ' batReload_grdMaterialReceiveBySupplier.
        With grdMaterialReceive
            .ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveDiscrepancy_Auto
            .FindByBillOrgID = MDI.ORGANIZATION_ID
            .FindByDiscrepancyInstID = -2
            .FindByBillDone = MaterialReceiveGrid.eBoolean.No
            .FindFromReceiveDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillReceiveDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveDiscrepancy_Auto
        End With

        ' The item grid covers all discrepancy types dated in the period; the header ID filter is
        ' applied later in batReload_grdReceiveDiscrepancyByDiscrepancyInst.
        With grdReceiveDiscrepancy
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancy_Auto
            .FindByBillOrgID = MDI.ORGANIZATION_ID
            .FindByDiscrepancyType = ReceiveDiscrepancyGrid.eDiscrepancyType.AllDiscrepancy
            .FindFromDiscrepancyDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDiscrepancyDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancy_Auto
        End With
    End Sub
    ''' <summary>
    ''' Reads the numbering rule for "Discrepancy No" once per form load. The total length is prefix
    ''' plus two plus digits; for example, a 3-character prefix and 5 digits give 10.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Discrepancy No", MDI.ORGANIZATION_ID)
            sFirstDiscrepancyNo = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            iDiscrepancyNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub
    ''' <summary>
    ''' Walks the top-level controls; sbrScanControl recurses into any control whose type is listed
    ''' in clsMDI.ContainerType, so nested controls also get tooltips.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The tooltip is the help text stored for this form and control name, passed through
            ' clsEagle translation.
            ToolTip1.SetToolTip(ctlAllControl, _
                clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name))) ' ToolTip

            ' 作 Container 控件的巡覽
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region " 表單載入/關閉系統事件 "
    ''' <summary>
    ''' Order matters: options, then config (which loads the lists), then auto-number settings.
    ''' Everything that follows runs while bNotInitialize is still False, so the assignments to the
    ''' quantity boxes and the filters raise no dirty marks and no guard runs.
    ''' </summary>
    Private Sub frmReceiveDiscrepancyLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption() ' 逐項指定常用屬性－參數選項必要屬性
        sbrApplyConfig() ' 逐項指定常用屬性－配置資訊屬性
        sbrApplyInitialize()
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
        ' Both quantity boxes start at zero in the material quantity format; fxItemDataError
        ' treats two zeros as invalid, so Add starts disabled.
        numShortage.Text = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
        numExcess.Text = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        sbrDisableAction()
        sbrDisableRecovery()

        ' -1 is the filter value this form uses for "no supplier"; the supplier handler assigns
        ' the same value when the supplier selection is 0.
        fcbReceiveNoToBill.ViewBySupplierID = -1
        fcbDiscrepancyNo.ViewBySupplierID = -1
        fcbDiscrepancyAttention.ViewBySupplierIDMid = -1

        sDiscrepancyTo = ""
        sDiscrepancyAttention = ""

        ' Loads both grids with the filters set above before the rows are copied into fields.
        batReload_grdMaterialReceiveBySupplier()
        batReload_grdReceiveDiscrepancyByDiscrepancyInst()

        ' Turned on only now so that sbrToText_* and sbrDataGuard actually run; sbrDataGuard
        ' returns at once while this flag is False.
        bNotInitialize = True
        sbrToText_ReceiveDiscrepancyGrid()
        sbrToText_MaterialReceiveGrid()
        ' The copy routines clear only bItemChanged, so both flags are reset here to start the
        ' form clean.
        bInstructionChanged = False
        bItemChanged = False
        sbrDataGuard()
        sbrVariable()

    End Sub
    ''' <summary>
    ''' Three cases. An empty header that is also the latest number for the organization must be
    ''' removed (OK) or the close is cancelled. Otherwise, unsaved header or item edits ask for
    ''' confirmation. Otherwise, the form is simply dropped from the open-form list.
    ''' </summary>
    Private Sub frmReceivingDiscrepancyLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With clsEagle
            ' The empty-header test uses VisibleRowCount of the item grid, and the latest-number
            ' test uses the same lookup that sbrDataGuard uses to enable Remove.
            If fcbDiscrepancyNo.SelectedValue > 0 And _
               grdReceiveDiscrepancy.VisibleRowCount = 0 And _
               fcbDiscrepancyNo.SelectedValue = .取最後接收差異指示證(MDI.ORGANIZATION_ID) Then
                mbrOkCancel = MsgBox(.譯句子("Discrepancy No: ") & fcbDiscrepancyNo.Text & _
                    .譯句子("' have no item, it must be Removed before exit!"), MsgBoxStyle.OkCancel, .譯句子("Exit " & Text))
                If mbrOkCancel = MsgBoxResult.Cancel Then
                    e.Cancel = True
                Else
                    .除接收差異指示(fcbDiscrepancyNo.SelectedValue, EagleClass.ePOP.ALL)
                    MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            ElseIf bInstructionChanged Or bItemChanged Then
                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Text))
                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        End With
    End Sub
#End Region

#Region " 收料差異表單系統控件事件 "
    ' 得知選記的底單並可顯示其項目內容
    Private Sub grdMaterialReceive_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialReceive.CurrentCellChanged
        If grdMaterialReceive.NotLoadDataSet And bNotInitialize Then
            bCellChange = True ' 已改變Cell，防止MouseUp再次引發Apply文字，避免頻冗
            sbrToText_MaterialReceiveGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' When a click lands on the already-current cell, CurrentCellChanged does not fire, so this
    ''' handler does the refresh; after a real cell change it only resets the flag.
    ''' </summary>
    Private Sub grdMaterialReceive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialReceive.MouseUp
        If Not bCellChange Then
            sbrToText_MaterialReceiveGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False ' Cell未有改變，可隨意MouseUp
    End Sub
    ' 得知選記的底單並可顯示其項目內容
    Private Sub grdReceiveDiscrepancy_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.CurrentCellChanged
        If grdReceiveDiscrepancy.NotLoadDataSet And bNotInitialize Then
            bCellChange = True ' 已改變Cell，防止MouseUp再次引發Apply文字，避免頻冗
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub grdReceiveDiscrepancy_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReceiveDiscrepancy.MouseUp
        If Not bCellChange Then
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False ' Cell未有改變，可隨意MouseUp
    End Sub
    ''' <summary>
    ''' Applies to both grids, so a flag left set in one grid cannot swallow the next click in the
    ''' other.
    ''' </summary>
    Private Sub grdBoth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialReceive.Leave, _
    grdReceiveDiscrepancy.Leave
        bCellChange = False ' 離開Grid控件必須復原，不再有Cell更動的情況
    End Sub
    ''' <summary>
    ''' Changing the field clears the supplier selection, narrows the supplier list to that field
    ''' and reloads the receive grid. bFieldSelect stops the supplier handler from doing its own
    ''' reload while its selection is cleared here.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged ' 選擇田地
        If fcbFieldWithSupplier.NotSystemChange And bNotInitialize Then
            bFieldSelect = True ' 田地選擇中，供應商選擇不自動更新grd
            With fcbSupplierWithReceiveUnPaid
                ' Clears the selection before the filter changes; when a field is chosen, the
                ' value is also set to 0 after filtering.
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If fcbFieldWithSupplier.SelectedValue > 0 Then .SelectedValue = 0
            End With
            batReload_grdMaterialReceiveBySupplier()
            sbrToText_MaterialReceiveGrid()
            bFieldSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' A supplier selection sets the to text, supplier ID and currency caption, filters the
    ''' receive-number, header and attention combos to that supplier, clears their selections, then
    ''' reloads the receive grid. A supplier value of 0 is turned into the -1 filter.
    ''' </summary>
    Private Sub fcbSupplierWithReceive_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithReceiveUnPaid.SelectedIndexChanged ' 選擇供應商
        If fcbSupplierWithReceiveUnPaid.NotSystemChange And Not bFieldSelect And bNotInitialize Then
            sDiscrepancyTo = fcbSupplierWithReceiveUnPaid.Text
            iDiscrepancySupID = fcbSupplierWithReceiveUnPaid.SelectedValue
            pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & _
                clsEagle.取字串_依證(EagleClass.eTable.SUPPLIER, fcbSupplierWithReceiveUnPaid.SelectedValue, EagleClass.eGetString.CURRENCY_NAME)
            With fcbReceiveNoToBill
                If fcbSupplierWithReceiveUnPaid.SelectedValue = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
                End If
                ' While bKeyUpEvent is True, the dependent combos keep their current selection;
                ' otherwise it is cleared so that no receive number from another supplier stays
                ' selected.
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With
            With fcbDiscrepancyNo
                If fcbSupplierWithReceiveUnPaid.SelectedValue = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
                End If
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With
            With fcbDiscrepancyAttention
                If fcbSupplierWithReceiveUnPaid.SelectedValue = 0 Then
                    .ViewBySupplierIDMid = -1
                Else
                    .ViewBySupplierIDMid = fcbSupplierWithReceiveUnPaid.SelectedValue
                End If
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With
            batReload_grdMaterialReceiveBySupplier()
            sbrToText_MaterialReceiveGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' The supplier text is saved with the header, so typing in the box marks the header as
    ''' changed.
    ''' </summary>
    Private Sub fcbSupplierWithReceiveUnPaid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithReceiveUnPaid.TextChanged
        If fcbSupplierWithReceiveUnPaid.NotSystemChange And Not bFieldSelect And bNotInitialize Then
            sDiscrepancyTo = fcbSupplierWithReceiveUnPaid.Text
            bInstructionChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Narrows the receive grid to the chosen receive number without reloading the dataset.
    ''' </summary>
    Private Sub fcbReceiveNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbReceiveNoToBill.SelectedIndexChanged ' 選擇底單號碼
        If fcbReceiveNoToBill.NotSystemChange And bNotInitialize Then
            grdMaterialReceive.ViewByReceiveInstID = fcbReceiveNoToBill.SelectedValue
            sbrToText_MaterialReceiveGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Loads the chosen header through clsEagle and shows its date, attention, remark and cleared
    ''' flag, then reloads its items. A person ID of 0 or less clears the attention box, but the
    ''' stored attention text is still written into Word.
    ''' </summary>
    Private Sub fcbDiscrepancyNo_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDiscrepancyNo.SelectedIndexChanged ' 選擇差異號碼
        If fcbDiscrepancyNo.NotSystemChange And bNotInitialize Then
            With clsEagle
                .讀接收差異指示(fcbDiscrepancyNo.SelectedValue)
                dteDiscrepancyDate.Value = .pyDiscrepancyDate
                With fcbDiscrepancyAttention
                    If clsEagle.piDiscrepancyPerID <= 0 Then
                        .ResetBox()
                    Else
                        .SelectedValue = clsEagle.piDiscrepancyPerID
                    End If
                    sDiscrepancyAttention = clsEagle.psDiscrepancyAttention
                    .Word = sDiscrepancyAttention
                End With
                txtDiscrepancyRemark.Text = .ptDiscrepancyRemark
                bDiscrepancyInstClear = .pbDiscrepancyInstClear

            End With
            batReload_grdReceiveDiscrepancyByDiscrepancyInst()
            sbrToText_ReceiveDiscrepancyGrid()
            ' Setting the date and remark above raises Instruction_Changed, so the flag has to be
            ' cleared after loading or a freshly opened header would look edited.
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Handles both typing and picking; typed text is kept in sDiscrepancyAttention. It is not
    ''' counted as a change during a field change or a reset.
    ''' </summary>
    Private Sub fcbDiscrepancyAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDiscrepancyAttention.TextChanged, _
fcbDiscrepancyAttention.SelectedIndexChanged ' 選擇聯絡人姓名
        If fcbDiscrepancyAttention.NotSystemChange And bNotInitialize Then
            sDiscrepancyAttention = fcbDiscrepancyAttention.Text
            If Not bFieldSelect And Not bReset Then
                bInstructionChanged = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shortage and excess cannot both be set: typing a shortage zeroes the excess, with bReset
    ''' keeping the excess handler quiet. The sign of shortage minus excess picks a group: shortage
    ''' 5, excess 0 gives 5, which enables recovery (debit/replace); a negative result enables
    ''' action (return/dispose); zero disables both.
    ''' </summary>
    Private Sub numShortage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numShortage.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bReset = True
            numExcess.Text = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
            bReset = False
            If numShortage.IsNumber And numExcess.IsNumber Then
                Select Case CDec(numShortage.Text) - CDec(numExcess.Text)
                    Case Is > 0
                        sbrDisableAction()
                        sbrEnableRecovery()
                    Case 0
                        sbrDisableAction()
                        sbrDisableRecovery()
                    Case Is < 0
                        sbrEnableAction()
                        sbrDisableRecovery()
                End Select
            End If
            bItemChanged = True
            sbrDataGuard()
        End If
    End Sub
    ''' <summary>
    ''' Reformatting raises TextChanged again; the other box is already zero, so the same group is
    ''' selected again.
    ''' </summary>
    Private Sub numShortage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numShortage.LostFocus
        If numShortage.IsNumber Then
            numShortage.Text = Format(CDec(numShortage.Text), MDI.FORMAT_MATERIAL_QUANTITY)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of numShortage_TextChanged: an excess entry zeroes the shortage, and a negative
    ''' difference (for example 0 - 3) enables the return/dispose group.
    ''' </summary>
    Private Sub numExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numExcess.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bReset = True
            numShortage.Text = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
            bReset = False
            If numShortage.IsNumber And numExcess.IsNumber Then
                Select Case CDec(numShortage.Text) - CDec(numExcess.Text)
                    Case Is > 0
                        sbrDisableAction()
                        sbrEnableRecovery()
                    Case 0
                        sbrDisableAction()
                        sbrDisableRecovery()
                    Case Is < 0
                        sbrEnableAction()
                        sbrDisableRecovery()
                End Select
            End If
            bItemChanged = True
            sbrDataGuard()
        End If
    End Sub
    Private Sub numExcess_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numExcess.LostFocus
        If numExcess.IsNumber Then
            numExcess.Text = Format(CDec(numExcess.Text), MDI.FORMAT_MATERIAL_QUANTITY)
        End If
    End Sub
    ''' <summary>
    ''' Remark and date are header fields, so an edit here marks the header as changed; programmatic
    ''' loads are filtered out by the flags.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscrepancyRemark.TextChanged, dteDiscrepancyDate.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            bInstructionChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Item edits only count once a header is selected; sbrDataGuard is rerun because
    ''' fxItemDataError depends on these radios.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscrepancyReason.TextChanged, radToDispose.CheckedChanged, radToReturn.CheckedChanged, _
        radToReplace.CheckedChanged, radToDebit.CheckedChanged
        If bNotInitialize And Not bReset And Not bToTextSub And fcbDiscrepancyNo.SelectedValue > 0 Then
            bItemChanged = True
            sbrDataGuard()
        End If
    End Sub
    ''' <summary>
    ''' Opens the relabel dialog for this form. When new text comes back, the affected controls are
    ''' retranslated and clsEagle gets the updated translation set. For a reverse change, the grid
    ''' column styles are reapplied and the whole form is retranslated.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNewForm As New frmChangeLabel

        With frmNewForm
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse Then
                    grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveDiscrepancy_Auto
                    grdReceiveDiscrepancy.ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancy_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' The help dialog shows stored help for this form. The material name comes from the item grid,
    ''' or from the receive grid when that is empty; the two clear-status panels are filled only
    ''' when the header has items.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNewForm As New frmHelp
        With frmNewForm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                If grdReceiveDiscrepancy.psMaterialNameNo = "" Then .Text = grdMaterialReceive.psMaterialNameNo Else .Text = grdReceiveDiscrepancy.psMaterialNameNo
            End With
            If grdReceiveDiscrepancy.VisibleRowCount > 0 Then
                With .pnlStatus1
                    If bDiscrepancyInstClear Then .Text = clsEagle.譯句子("All Discrepancy Cleared") Else .Text = clsEagle.譯句子("Some Discrepancy unclear")
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Cleared")
                End With
                With .pnlStatus2
                    If bDiscrepancyClear Then .Text = clsEagle.譯句子("Specified Discrepancy Cleared") Else .Text = clsEagle.譯句子("Specified Discrepancy unclear")
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Cleared")
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region " 收料差異表單系統附屬函數 "
    ''' <summary>
    ''' Returns the form to the no-header state. bReset stays True throughout, so change handlers
    ''' and sbrDataGuard do nothing here; callers run sbrDataGuard afterwards. The supplier list is
    ''' reloaded within the current field, all filters go back to -1, both grids reload, and both
    ''' changed flags are cleared.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        dteDiscrepancyDate.Value = Today
        txtDiscrepancyRemark.ResetText()

        With fcbSupplierWithReceiveUnPaid
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            .ResetBox()
        End With
        fcbReceiveNoToBill.ViewBySupplierID = -1

        fcbDiscrepancyNo.ViewBySupplierID = -1
        fcbDiscrepancyAttention.ViewBySupplierIDMid = -1
        fcbDiscrepancyAttention.ResetBox()

        numShortage.Text = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
        numExcess.Text = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
        txtDiscrepancyReason.ResetText()
        batReload_grdMaterialReceiveBySupplier()
        batReload_grdReceiveDiscrepancyByDiscrepancyInst()
        sbrToText_ReceiveDiscrepancyGrid()
        sbrToText_MaterialReceiveGrid()
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub
    ''' <summary>
    ''' Supplier 0 (none selected) becomes the -1 filter; otherwise the grid is narrowed to the
    ''' selected supplier before reloading.
    ''' </summary>
    Private Sub batReload_grdMaterialReceiveBySupplier()
        With grdMaterialReceive
            If fcbSupplierWithReceiveUnPaid.SelectedValue = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
            End If
            .LoadMaterialReceive()
        End With
    End Sub
    ''' <summary>
    ''' Same mapping as the supplier reload: no header selected gives -1, so no header's items are
    ''' loaded.
    ''' </summary>
    Private Sub batReload_grdReceiveDiscrepancyByDiscrepancyInst()
        With grdReceiveDiscrepancy
            If fcbDiscrepancyNo.SelectedValue = 0 Then
                .FindByDiscrepancyInstID = -1
            Else
                .FindByDiscrepancyInstID = fcbDiscrepancyNo.SelectedValue
            End If
            .LoadReceiveDiscrepancy()
        End With
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
    End Sub
    ''' <summary>
    ''' Requests the next number and tries to create the header with it, repeating while clsEagle
    ''' reports pbExist, up to 300 attempts. Each try shows its number in the combo text. The header
    ''' is created with the current supplier, attention, date, remark and employee.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With clsEagle
            iCountAdd = 0
            Do
                iCountAdd += 1
                sDiscrepancyNo = .取下差異號碼(MDI.ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstDiscrepancyNo)
                fcbDiscrepancyNo.Text = sDiscrepancyNo
                .新接收差異指示(iDiscrepancySupID, fcbDiscrepancyAttention.SelectedValue, _
                                        MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                                        sDiscrepancyNo, dteDiscrepancyDate.Value.Date, _
                                        sDiscrepancyAttention, sDiscrepancyTo, txtDiscrepancyRemark.Text, True, EagleClass.ePOP.NONE)

            Loop Until Not .pbExist Or iCountAdd = 300
            ' When all 300 tries clash, only a message is shown. pbSuccess from the last attempt
            ' still decides whether the new record is selected.
            If .pbExist Then MsgBox(.譯句子("Error when attempt to create Discrepancy No"))

            ' On success the header list is reloaded so the new ID is present, and then that ID is
            ' selected.
            If .pbSuccess Then
                With fcbDiscrepancyNo
                    .LoadDataSet()
                    .SelectedValue = clsEagle.piDiscrepancyInstID
                End With
                bInstructionChanged = False
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Saves only header fields; items are saved separately by btnAdd and btnCorrect. The dirty
    ''' flag is cleared only when clsEagle reports success.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        clsEagle.更接收差異指示(fcbDiscrepancyNo.SelectedValue, fcbDiscrepancyAttention.SelectedValue, _
                MDI.EMPLOYEE_ID, dteDiscrepancyDate.Value.Date, sDiscrepancyAttention, sDiscrepancyTo, txtDiscrepancyRemark.Text, EagleClass.ePOP.ALL)

        If clsEagle.pbSuccess Then
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation. A header older than the latest number gets a second warning about a
    ''' gap in numbering, while the latest number is removed without that prompt. On success the
    ''' list reloads and the form resets.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            mbrOkCancel = MsgBox(.譯句子("Discrepancy No: ") & fcbDiscrepancyNo.Text & _
                .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Receive Discrepancy"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                If fcbDiscrepancyNo.SelectedValue < .取最後接收差異指示證(MDI.ORGANIZATION_ID) Then
                    mbrYesNo = MsgBox(.譯句子("Remove '") & fcbDiscrepancyNo.Text & _
                    "' will cause inconsecutive. It is recommended to reserve this number for future use." & vbCrLf & _
                    .譯句子("Remove anyway?"), MsgBoxStyle.YesNo, .譯句子("Remove Receive Discrepancy"))
                Else
                    mbrYesNo = MsgBoxResult.Yes
                End If
                If mbrYesNo = MsgBoxResult.Yes Then
                    .除接收差異指示(fcbDiscrepancyNo.SelectedValue, EagleClass.ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbDiscrepancyNo.LoadDataSet()
                        batReset()
                        sbrDataGuard()
                        sbrVariable()
                    End If
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' The stored quantity is excess minus shortage: a shortage of 4 is saved as -4, and an excess
    ''' of 3 as +3.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        clsEagle.增接收差異(fcbDiscrepancyNo.SelectedValue, iReceiveInstID, iPurchaseID, CDec(numExcess.Text) - CDec(numShortage.Text), _
            txtDiscrepancyReason.Text, bShipToStock, radToReturn.Checked, radToDispose.Checked, radToDebit.Checked, radToReplace.Checked, EagleClass.ePOP.ALL)

        If clsEagle.pbSuccess Then
            ' The shortage goes in the sixth argument of 增材料倉庫, the same slot btnCorrect uses when
            ' a shortage grows. This happens only when the line was shipped to stock and the
            ' shortage is covered by dWarehouseStock; for example, stock 2 against shortage 4 only
            ' shows the message.
            If bShipToStock And CDec(numShortage.Text) > 0 Then ' 將從後庫存內扣除缺少數量
                If dWarehouseStock >= CDec(numShortage.Text) Then
                    clsEagle.增材料倉庫(iMaterialID, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                            Today, 0, CDec(numShortage.Text), fcbDiscrepancyNo.Text, clsEagle.譯句子("Discrepancy"), EagleClass.ePOP.ALL)
                Else
                    MsgBox(clsEagle.譯句子("Insufficient Stock or the Discrepancy had stocked out, user need to adjust manually."), MsgBoxStyle.OkOnly, clsEagle.譯句子("Add Material Discrepancy"))
                End If
            End If

            ' After reload, the last row is selected and then copied back into the fields, so the
            ' controls show an item row rather than the old selection.
            batReload_grdReceiveDiscrepancyByDiscrepancyInst()
            With grdReceiveDiscrepancy
                If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            End With

            sbrToText_ReceiveDiscrepancyGrid()
            bItemChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' dQuantityChange is the new signed quantity minus the stored one. The stock call depends on
    ''' the old and new signs: shortage 5 to shortage 3 gives -3 - (-5) = 2, passed in the fifth
    ''' argument; shortage 5 to shortage 8 gives -3, passed as 3 in the sixth. An excess that stays
    ''' an excess makes no stock call.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        dExcessShort = CDec(numExcess.Text) - CDec(numShortage.Text)
        dQuantityChange = dExcessShort - dReceiveQuantity
        clsEagle.改接收差異(iReceiveID, fcbDiscrepancyNo.SelectedValue, iReceiveInstID, iPurchaseID, dExcessShort, _
            txtDiscrepancyReason.Text, radToReturn.Checked, radToDispose.Checked, radToDebit.Checked, radToReplace.Checked, EagleClass.ePOP.ALL)

        If clsEagle.pbSuccess Then
            If bShipToStock Then ' 將從後庫存 增/扣 ─ 原來缺少數量，再增/扣 的缺少數量
                If dReceiveQuantity < 0 Then
                    If dExcessShort < 0 Then
                        Select Case dQuantityChange
                            Case Is > 0
                                clsEagle.增材料倉庫(iMaterialID, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                                        Today, Math.Abs(dQuantityChange), 0, fcbDiscrepancyNo.Text, clsEagle.譯句子("Discrepancy Amend"), EagleClass.ePOP.ALL)
                            Case Is < 0
                                clsEagle.增材料倉庫(iMaterialID, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                                    Today, 0, Math.Abs(dQuantityChange), fcbDiscrepancyNo.Text, clsEagle.譯句子("Discrepancy Amend"), EagleClass.ePOP.ALL)
                        End Select
                    Else ' 移除短缺
                        clsEagle.增材料倉庫(iMaterialID, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                                    dteDiscrepancyDate.Value.Date, Math.Abs(dReceiveQuantity), 0, fcbDiscrepancyNo.Text, clsEagle.譯句子("Discrepancy Amend"), EagleClass.ePOP.ALL)
                    End If
                ElseIf dExcessShort < 0 Then ' 加入短缺
                    clsEagle.增材料倉庫(iMaterialID, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                            dteDiscrepancyDate.Value.Date, 0, Math.Abs(dExcessShort), fcbDiscrepancyNo.Text, clsEagle.譯句子("Discrepancy Amend"), EagleClass.ePOP.ALL)
                End If
            End If

            batReload_grdReceiveDiscrepancyByDiscrepancyInst()
            With grdReceiveDiscrepancy
                ' Keeps the same row position after reload; clsNebula.修超出為正整數 gets the last row
                ' index as its second argument.
                If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End With

            sbrToText_ReceiveDiscrepancyGrid()
            bItemChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected item's receive record after confirmation. If that item was a shortage
    ''' on a shipped-to-stock line, its amount (5 for -5) goes in the fifth argument of 增材料倉庫, the
    ''' same slot btnCorrect uses when a shortage is removed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Discrepancy No: ") & fcbDiscrepancyNo.Text & vbCr & _
            clsEagle.譯句子("Material: ") & grdReceiveDiscrepancy.psMaterialNameNo & vbCr & "will be deleted permanently!", MsgBoxStyle.OkCancel, clsEagle.譯句子(" Delete Receive Discrepancy"))
        If mbrOkCancel = MsgBoxResult.Ok Then

            clsEagle.刪材料接收(iReceiveID, EagleClass.ePOP.ALL)

            If clsEagle.pbSuccess Then

                If dReceiveQuantity < 0 And bShipToStock Then ' 從後庫存增拉出差異
                    clsEagle.增材料倉庫(iMaterialID, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, _
                                Today, Math.Abs(dReceiveQuantity), 0, fcbDiscrepancyNo.Text, clsEagle.譯句子("Discrepancy Cancel"), EagleClass.ePOP.ALL)
                End If

                batReload_grdReceiveDiscrepancyByDiscrepancyInst()
                sbrToText_ReceiveDiscrepancyGrid()
                bItemChanged = False
                sbrDataGuard()
                sbrVariable()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the sheet for the current supplier, header and person, with its selection controls
    ''' disabled so it can only show this discrepancy.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim frmNewForm As New frmReceivingDiscrepancySheet

        With frmNewForm
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Receive Discrepancy Sheet for ") & fcbDiscrepancyNo.Text
            .riSupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
            .riDiscrepancyInstID = fcbDiscrepancyNo.SelectedValue
            .riPersonID = fcbDiscrepancyAttention.SelectedValue

            ' 確保不能改變從以上設定的客戶、底單及差異號碼
            .fcbSupplierWithDiscrepancy.Enabled = False
            .fcbDiscrepancyNo.Enabled = False
            .fcbReturnNo.Enabled = False
            .fcbDisposeNo.Enabled = False
            .fcbDebitNo.Enabled = False
            .aynDiscrepancyClear.Enabled = False
            .aynDiscrepancyPrint.Enabled = False
            .ShowDialog()
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Closing goes through the Closing handler, so its empty-header and unsaved-change checks also
    ''' apply to this button.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' TransferToVariable loads the current row into the grid's properties, and its IDs become the
    ''' form's working IDs. Stock is recalculated for that material, and
    ''' sbrReadDataSet_ReceiveDiscrepancyGrid then checks whether this line already has an item in
    ''' the header.
    ''' </summary>
    Private Sub sbrToText_MaterialReceiveGrid()
        bToTextSub = True
        With grdMaterialReceive
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Supplier DO: ") & .psReceiveNo
            iReceiveID = .piReceiveID
            iReceiveInstID = .piReceiveInstID
            iPurchaseID = .piPurchaseID
            iMaterialID = .piMaterialID
            dWarehouseStock = clsEagle.算材料庫存(iMaterialID)
            bShipToStock = .pbShipToStock
            sbrReadDataSet_ReceiveDiscrepancyGrid()
            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material :") & .psMaterialNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit : ") & .psUnitSign
            pnlPONo.Text = clsEagle.譯縮寫("PO # ") & .psPurchaseNo
        End With
        bItemChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' The IDs are replaced only when the item grid has visible rows; with no items, the IDs from
    ''' the receive grid stay in place. Quantity, note, flags and resolve status are always read,
    ''' and then the radios and quantity limits are reapplied.
    ''' </summary>
    Private Sub sbrToText_ReceiveDiscrepancyGrid()
        bToTextSub = True
        With grdReceiveDiscrepancy
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Discrepancy No: ") & .psDiscrepancyNo
            If .VisibleRowCount > 0 Then
                iReceiveID = .piReceiveID
                iReceiveInstID = .piReceiveInstID
                iPurchaseID = .piPurchaseID
                iMaterialID = .piMaterialID
                bReceiveInDiscrepancy = True
                bDiscrepancyClear = .pbDiscrepancyClear
            End If
            dWarehouseStock = clsEagle.算材料庫存(iMaterialID)
            dReceiveQuantity = .pdReceiveQuantity
            dResolveQuantity = clsEagle.算接收差異處理數(fcbDiscrepancyNo.SelectedValue, iReceiveInstID, iPurchaseID)
            txtDiscrepancyReason.Text = .ptReceiveNote
            bShipToStock = .pbShipToStock
            bToReturn = .pbToReturn
            bToDispose = .pbToDispose
            bToDebit = .pbToDebit
            bToReplace = .pbToReplace
            bStartResolve = clsEagle.查接收差異已開始處理(fcbDiscrepancyNo.SelectedValue, iReceiveInstID, iPurchaseID)
            sbrReselectAction()
            sbrVerifyDiscrepancyType()
            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material :") & .psMaterialNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit : ") & .psUnitSign
            pnlPONo.Text = clsEagle.譯縮寫("PO # ") & .psPurchaseNo
        End With
        bItemChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Clears the per-item flags, then finds the item row whose ReceiveInstID and PurchaseID match
    ''' the selected receive line. A match reloads its quantity, note, clear flag and action
    ''' choices; no match leaves bReceiveInDiscrepancy False, so Add can be enabled.
    ''' </summary>
    Private Sub sbrReadDataSet_ReceiveDiscrepancyGrid()
        ' 比較Grid內每行的差異項目，進行資料摘錄
        If bNotInitialize And grdReceiveDiscrepancy.RowCount > 0 Then
            bReceiveInDiscrepancy = False
            bDiscrepancyClear = False
            bToReturn = False
            bToDispose = False
            bToDebit = False
            bToReplace = False
            bStartResolve = False
            For Each rwReceiveDiscrepancy In grdReceiveDiscrepancy.DataSet.Tables("dtReceiveDiscrepancy_PurchaseOrder").Rows
                If iReceiveInstID = rwReceiveDiscrepancy.Item("ReceiveInstID") And _
                   iPurchaseID = rwReceiveDiscrepancy.Item("PurchaseID") Then
                    bReceiveInDiscrepancy = True
                    dReceiveQuantity = rwReceiveDiscrepancy.Item("ReceiveQuantity")
                    dResolveQuantity = clsEagle.算接收差異處理數(fcbDiscrepancyNo.SelectedValue, iReceiveInstID, iPurchaseID)
                    txtDiscrepancyReason.Text = rwReceiveDiscrepancy.Item("ReceiveNote")
                    bDiscrepancyClear = rwReceiveDiscrepancy.Item("DiscrepancyClear")
                    bToReturn = rwReceiveDiscrepancy.Item("ToReturn")
                    bToDispose = rwReceiveDiscrepancy.Item("ToDispose")
                    bToDebit = rwReceiveDiscrepancy.Item("ToDebit")
                    bToReplace = rwReceiveDiscrepancy.Item("ToReplace")
                    bStartResolve = clsEagle.查接收差異已開始處理(fcbDiscrepancyNo.SelectedValue, iReceiveInstID, iPurchaseID)
                    sbrReselectAction()
                    sbrVerifyDiscrepancyType()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes all four saved choices back, whatever groups are enabled; sbrVerifyDiscrepancyType
    ''' then enables the matching group.
    ''' </summary>
    Private Sub sbrReselectAction()
        radToReturn.Checked = bToReturn
        radToDispose.Checked = bToDispose
        radToDebit.Checked = bToDebit
        radToReplace.Checked = bToReplace
    End Sub
    ''' <summary>
    ''' Disabling a group also unchecks its radios; the saved b flags are kept, so the Enable
    ''' routines can restore them.
    ''' </summary>
    Private Sub sbrDisableAction()
        radToReturn.Checked = False
        radToDispose.Checked = False
        gbxAction.Enabled = False
    End Sub
    Private Sub sbrEnableAction()
        radToReturn.Checked = bToReturn
        radToDispose.Checked = bToDispose
        gbxAction.Enabled = True
    End Sub
    Private Sub sbrDisableRecovery()
        radToDebit.Checked = False
        radToReplace.Checked = False
        gbxRecovery.Enabled = False
    End Sub
    Private Sub sbrEnableRecovery()
        radToDebit.Checked = bToDebit
        radToReplace.Checked = bToReplace
        gbxRecovery.Enabled = True
    End Sub
    ''' <summary>
    ''' A return or dispose choice marks an excess item: recovery is locked, shortage may be 0, and
    ''' excess may not go below the resolved quantity; for example, resolved -2 gives a minimum of
    ''' 2. Otherwise the same limits apply to shortage. Once resolution has started, the item's own
    ''' group is locked as well.
    ''' </summary>
    Private Sub sbrVerifyDiscrepancyType()
        If radToReturn.Checked Or radToDispose.Checked Then
            If bStartResolve Then
                gbxAction.Enabled = False
            Else
                gbxAction.Enabled = True
            End If
            gbxRecovery.Enabled = False
            numShortage.NumberMin = 0
            numShortage.Digit = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
            numExcess.NumberMin = Math.Abs(dResolveQuantity)
            numExcess.Digit = Format(Math.Abs(dReceiveQuantity), MDI.FORMAT_MATERIAL_QUANTITY)
        Else
            gbxAction.Enabled = False
            If bStartResolve Then
                gbxRecovery.Enabled = False
            Else
                gbxRecovery.Enabled = True
            End If
            numExcess.NumberMin = 0
            numExcess.Digit = Format(0, MDI.FORMAT_MATERIAL_QUANTITY)
            numShortage.NumberMin = Math.Abs(dResolveQuantity)
            numShortage.Digit = Format(Math.Abs(dReceiveQuantity), MDI.FORMAT_MATERIAL_QUANTITY)
        End If
    End Sub
    ''' <summary>
    ''' An item is invalid when either box reports an error, both quantities are zero, radios from
    ''' both groups are checked, or none is checked. Excess 3 with Return checked passes.
    ''' </summary>
    Private Function fxItemDataError() As Boolean
        If numShortage.IsError Or numExcess.IsError Or (numShortage.IsZero And numExcess.IsZero) Or _
            ((radToReturn.Checked Or radToDispose.Checked) And (radToDebit.Checked Or radToReplace.Checked)) _
            Or (Not radToReturn.Checked And Not radToDispose.Checked And Not radToDebit.Checked And Not radToReplace.Checked) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Sets the enabled state for three states. No header: selection is open, and New needs a
    ''' supplier and receive rows. Open header: editing is allowed, with Add for a new receive line
    ''' and Correct/Delete for one already in the header. Cleared header: read-only apart from Next
    ''' and Print. It is skipped during programmatic refreshes.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReadInstruction And Not bReset And bNotInitialize Then
            If fcbDiscrepancyNo.SelectedValue <= 0 Then
                fcbFieldWithSupplier.Enabled = True
                fcbSupplierWithReceiveUnPaid.Enabled = True
                fcbReceiveNoToBill.Enabled = True
                fcbDiscrepancyNo.Enabled = True
                dteDiscrepancyDate.Enabled = True
                btnNext.Enabled = False
                If fcbSupplierWithReceiveUnPaid.SelectedValue > 0 And grdMaterialReceive.RowCount > 0 Then
                    btnNew.Enabled = True
                Else
                    btnNew.Enabled = False
                End If
                btnUpdate.Enabled = False
                btnRemove.Enabled = False
                sbrDisableAction()
                sbrDisableRecovery()
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
                btnPrint.Enabled = False
            Else
                fcbFieldWithSupplier.Enabled = False
                fcbSupplierWithReceiveUnPaid.Enabled = False
                fcbReceiveNoToBill.Enabled = False
                fcbDiscrepancyNo.Enabled = False
                btnNew.Enabled = False
                If Not bDiscrepancyInstClear Then
                    dteDiscrepancyDate.Enabled = True
                    btnUpdate.Enabled = True
                    If grdReceiveDiscrepancy.VisibleRowCount > 0 Then
                        btnNext.Enabled = True
                        btnRemove.Enabled = False
                        btnPrint.Enabled = True
                        If Not bDiscrepancyClear And Not fxItemDataError() Then
                            If bReceiveInDiscrepancy Then
                                btnAdd.Enabled = False
                                btnCorrect.Enabled = True
                                btnDelete.Enabled = True
                            Else
                                If grdMaterialReceive.VisibleRowCount > 0 Then btnAdd.Enabled = True Else btnAdd.Enabled = False
                                btnCorrect.Enabled = False
                                btnDelete.Enabled = False
                            End If
                        Else
                            btnAdd.Enabled = False
                            btnCorrect.Enabled = False
                            btnDelete.Enabled = False
                        End If
                    Else
                        If grdMaterialReceive.VisibleRowCount > 0 And Not fxItemDataError() Then btnAdd.Enabled = True Else btnAdd.Enabled = False
                        btnCorrect.Enabled = False
                        btnDelete.Enabled = False
                        btnPrint.Enabled = False
                        ' An empty header can be removed only when it is the latest number for the
                        ' organization; any older empty header offers Next instead.
                        If fcbDiscrepancyNo.SelectedValue = clsEagle.取最後接收差異指示證(MDI.ORGANIZATION_ID) Then
                            btnNext.Enabled = False
                            btnRemove.Enabled = True
                        Else
                            btnNext.Enabled = True
                            btnRemove.Enabled = False
                        End If
                    End If
                Else
                    dteDiscrepancyDate.Enabled = False
                    btnNext.Enabled = True
                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False
                    sbrDisableAction()
                    sbrDisableRecovery()
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                    btnPrint.Enabled = True
                End If
            End If
        End If
    End Sub
#End Region


End Class
