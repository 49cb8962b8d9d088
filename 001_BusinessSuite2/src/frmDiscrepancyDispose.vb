''' <summary>
''' Discrepancy Discrepancy Dispose: carries out the disposal of receiving discrepancies recorded by
''' frmReceivingDiscrepancy. A disposal instruction (Dispose No) is made for a supplier, then each
''' outstanding discrepancy line of that supplier marked To Dispose is added to it with the quantity
''' dealt with; the line and the discrepancy clear once fully dealt with.
''' </summary>
Public Class frmDiscrepancyDispose

    ''' <summary>
    ''' Every instruction and line call of the form goes through this one instance, which also holds
    ''' the connection settings from sbrApplyOption. Its pbSuccess and pbExist flags and its
    ''' read-back properties (pyDisposeDate, piDisposeInstID and the like) are read straight after
    ''' the call that set them, before another call can change them.
    ''' </summary>
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' Used only to turn DATA_PERIOD into the start and end dates that bound the instruction list.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Supplies the help text, the container types for the tooltip scan and the form translation
    ''' calls.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' The supplier chosen in fcbSupplierWithDiscrepancy. A value of 0 means none: the reload code
    ''' turns it into a -1 filter, and sbrDataGuard keeps New disabled.
    ''' </summary>
    Private iSupplierID, iMaterialID As Integer
    ''' <summary>
    ''' The first three keys name the outstanding line selected in grdReceiveDiscrepancy and are
    ''' what Add passes on. iItemID is the piReceiveID of the selected row of grdDisposeItem and is
    ''' what Correct and Delete act on.
    ''' </summary>
    Private iDiscrepancyInstID, iReceiveInstID, iPurchaseID, iReceiveID, iItemID As Integer
    Private dItemQuantity As Decimal
    ''' <summary>
    ''' bShipToStock comes from the outstanding row and goes to 增材料破棄 on Add. bItemShipToStock, like
    ''' dItemQuantity, mirrors the selected disposal item.
    ''' </summary>
    Private bShipToStock, bItemShipToStock As Boolean
    ''' <summary>
    ''' The numbering settings for Dispose No. They are read once in sbrApplyOption and passed to
    ''' 取下破棄號碼 each time btnNew asks for a number.
    ''' </summary>
    Private sFirstNo As String
    Private iPrefixLen, iDigitLen, iCountAdd As Integer

    ''' <summary>
    ''' bNotInitialize stays False until Load has filled the form, so events raised by the first
    ''' fill do nothing. bCellChange marks that CurrentCellChanged already handled a click, so the
    ''' MouseUp that follows doesn't repeat it. bToTextSub is True while code writes into controls,
    ''' so Item_Changed and sbrDataGuard ignore those writes.
    ''' </summary>
    Private bNotInitialize, bCellChange, bToTextSub As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' In DESIGN mode only, the title bar shows the supplier, the selected instruction and the
    ''' current keys, refreshed after each selection.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "Sup:" & iSupplierID & "  DisposeIID:" & CInt(fcbDisposeNo.SelectedValue) & "  DisIID:" & iDiscrepancyInstID & _
                "  RecIID:" & iReceiveInstID & "  PurID:" & iPurchaseID & "  ItemID:" & iItemID
        End If
    End Sub

    ''' <summary>
    ''' Both helper instances get their connection settings here, so this must run before any of
    ''' their calls; Load calls it first.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' After this call, psFirstNo, piPrefixLength and piDigitLength hold the numbering
            ' settings for "Dispose No" in this organisation, and they are copied out at once.
            .讀自動號碼("Dispose No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstNo = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub

    Private Sub sbrApplyConfig()
        dteDisposeDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        ' The suppliers offered are those of this organisation whose discrepancies are flagged To
        ' Dispose and not yet cleared; the filters are set before LoadDataSet.
        With fcbSupplierWithDiscrepancy
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByToDispose = FieldComboBox.eBoolean.Yes
            .FindByClear = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .LoadDataSet()
        End With
        ' Instructions are limited to the organisation and to the start and end dates of the
        ' current DATA_PERIOD. ViewBySupplierID -1 is the value this form uses when no supplier is
        ' chosen, and it is set after the load.
        With fcbDisposeNo
            .DisplayField = FieldComboBox.eField.MaterialDisposeNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.MaterialDisposeNo
            .LoadDataSet()
            .ViewBySupplierID = -1
        End With

        ' Outstanding lines: flagged To Dispose, not yet disposed, not cleared.
        With grdReceiveDiscrepancy
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialDispose_Auto
            .FindByBillOrgID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscrepancyType = ReceiveDiscrepancyGrid.eDiscrepancyType.DiscrepancyDispose
            .FindByDiscrepancyClear = ReceiveDiscrepancyGrid.eBoolean.No
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialDispose_Auto
        End With
        ' FindByDiscrepancyInstID is set to 0 here; the rows actually shown are chosen later by
        ' FindByDisposeInstID in batReload_grdItem.
        With grdDisposeItem
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialDispose_Auto
            .FindByDiscrepancyInstID = 0
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialDispose_Auto
        End With
    End Sub

    ''' <summary>
    ''' Tooltips are set for each top-level control, and sbrScanControl goes into nested controls.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the control's tooltip from its help entry, looked up by form name and control name and
    ''' passed through 譯句子. It then recurses into the children only when the control's type is
    ''' listed in clsMDI.ContainerType; controls inside any other type get no tooltip.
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
    ''' The order matters. Settings, list filters, tooltips and translation come first. batReset
    ''' then fills the lists and grids while bNotInitialize is still False, so their events are
    ''' ignored. Only after the flag is set can sbrDataGuard set the buttons, because it does
    ''' nothing before that.
    ''' </summary>
    Private Sub frmDiscrepancyDispose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        batReset()
        ' Set after the first load so the events raised while filling are ignored.
        bNotInitialize = True
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' The form's name is taken out of FORM_OPEN_ARRAYLIST when it closes.
    ''' </summary>
    Private Sub frmDiscrepancyDispose_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Acts only on a user's choice with a numeric value. A new supplier clears the instruction
    ''' choice to 0, so the outstanding grid reloads for that supplier and the item grid empties.
    ''' For example, supplier 12 sets ViewBySupplierID to 12, SelectedValue to 0 and
    ''' FindByDisposeInstID to -1.
    ''' </summary>
    Private Sub fcbSupplierWithDiscrepancy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithDiscrepancy.SelectedIndexChanged
        If bNotInitialize And fcbSupplierWithDiscrepancy.NotSystemChange And IsNumeric(fcbSupplierWithDiscrepancy.SelectedValue) Then
            iSupplierID = CInt(fcbSupplierWithDiscrepancy.SelectedValue)
            With fcbDisposeNo
                If iSupplierID = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = iSupplierID
                .SelectedValue = 0
            End With
            batReload_grdReceiveDiscrepancy()
            batReload_grdItem()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Choosing an instruction shows its particulars and the lines already disposed under it.
    ''' </summary>
    Private Sub fcbDisposeNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDisposeNo.SelectedIndexChanged
        ' Only a positive instruction id is read back into the date and remark. Choosing 0 leaves
        ' both as they were while the item grid empties.
        If bNotInitialize And fcbDisposeNo.NotSystemChange And IsNumeric(fcbDisposeNo.SelectedValue) Then
            If CInt(fcbDisposeNo.SelectedValue) > 0 Then
                With clsEagle
                    .讀材料破棄指示(CInt(fcbDisposeNo.SelectedValue))
                    dteDisposeDate.Value = .pyDisposeDate
                    txtDisposeRemark.Text = .ptDisposeRemark
                End With
            End If
            batReload_grdItem()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' NotLoadDataSet keeps the cell moves a reload makes from being taken as a user choice; a real
    ''' choice copies the row's keys and remaining quantity.
    ''' </summary>
    Private Sub grdReceiveDiscrepancy_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.CurrentCellChanged
        If grdReceiveDiscrepancy.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A click on the row that is already current raises no CurrentCellChanged, so MouseUp copies
    ''' the row in that case. After a real cell change, MouseUp only clears bCellChange.
    ''' </summary>
    Private Sub grdReceiveDiscrepancy_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReceiveDiscrepancy.MouseUp
        If Not bCellChange Then
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdDisposeItem_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDisposeItem.CurrentCellChanged
        If grdDisposeItem.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdDisposeItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDisposeItem.MouseUp
        If Not bCellChange Then
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clearing the flag when either grid loses focus means the next click there is handled by
    ''' MouseUp, even if no cell change came before it.
    ''' </summary>
    Private Sub grdBoth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.Leave, grdDisposeItem.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Typing in the quantity or the note reruns sbrDataGuard, so Add and Correct follow whether
    ''' the quantity is a positive number.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDisposeQuantity.TextChanged, txtDisposeNote.TextChanged
        If bNotInitialize And Not bToTextSub Then sbrDataGuard()
    End Sub

    ''' <summary>
    ''' After the label dialog, the new text is applied to the affected controls and
    ''' clsEagle.Translate is set again from TRANSLATE_DATASET. With rbReverse, the whole form is
    ''' translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Help is read with the form's name as both keys, and the panel shows the material of the
    ''' current outstanding row.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .pnlName.Text = grdReceiveDiscrepancy.psMaterialNameNo
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' bToTextSub is held True while the supplier box and fields are reset, so their change events
    ''' don't run the guard. It is cleared before the reloads because sbrToText sets and clears it
    ''' itself. The instruction box is only filtered to -1 here; its selection is left as it is.
    ''' </summary>
    Private Sub batReset()
        bToTextSub = True
        fcbSupplierWithDiscrepancy.LoadDataSet()
        fcbSupplierWithDiscrepancy.ResetBox()
        iSupplierID = 0
        fcbDisposeNo.ViewBySupplierID = -1
        dteDisposeDate.Value = Today
        txtDisposeRemark.ResetText()
        bToTextSub = False
        batReload_grdReceiveDiscrepancy()
        batReload_grdItem()
    End Sub

    ''' <summary>
    ''' A supplier of 0 or less is sent as -1. After loading, the grid's current row is copied into
    ''' the keys and the offered quantity, so those fields follow the reloaded grid.
    ''' </summary>
    Private Sub batReload_grdReceiveDiscrepancy()
        With grdReceiveDiscrepancy
            If iSupplierID <= 0 Then .FindBySupplierID = -1 Else .FindBySupplierID = iSupplierID
            .LoadReceiveDiscrepancy()
        End With
        sbrToText_ReceiveDiscrepancyGrid()
    End Sub

    ''' <summary>
    ''' When no instruction is selected, the filter is -1. After loading, the last row is made
    ''' current, so a line just added is the one selected; with 3 rows, CurrentRowIndex becomes 2.
    ''' sbrToText_ItemGrid then picks up that row's id, note, quantity and stock flag.
    ''' </summary>
    Private Sub batReload_grdItem()
        With grdDisposeItem
            If CInt(fcbDisposeNo.SelectedValue) <= 0 Then .FindByDisposeInstID = -1 Else .FindByDisposeInstID = CInt(fcbDisposeNo.SelectedValue)
            .LoadReceiveDiscrepancy()
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
        End With
        sbrToText_ItemGrid()
    End Sub

    ''' <summary>
    ''' Next clears the supplier, date and remark and reloads both grids, ready for another
    ''' supplier.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With clsEagle
            ' The next number is tried until one is free, at most 300 times, as Receiving
            ' Discrepancy does.
            iCountAdd = 0
            ' Each pass asks 取下破棄號碼 for a number, using the organisation and the numbering
            ' settings, shows it in fcbDisposeNo and tries 新材料破棄指示 with it. If pbExist is set, the
            ' number was taken and another is asked for. After 300 taken numbers the loop stops
            ' and the message below is shown.
            Do
                iCountAdd += 1
                fcbDisposeNo.Text = .取下破棄號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstNo)
                .新材料破棄指示(iSupplierID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, fcbDisposeNo.Text, dteDisposeDate.Value.Date, txtDisposeRemark.Text, EagleClass.ePOP.NONE)
            Loop Until Not .pbExist Or iCountAdd = 300
            If .pbExist Then MsgBox(.譯句子("Error when attempt to create Dispose No"))

            ' On success, the instruction list is reloaded, filtered to the supplier and set to
            ' the new piDisposeInstID. The item grid is reloaded for it, still empty, and
            ' sbrDataGuard then locks the supplier box because an instruction is selected.
            If .pbSuccess Then
                With fcbDisposeNo
                    .LoadDataSet()
                    .ViewBySupplierID = iSupplierID
                    .SelectedValue = clsEagle.piDisposeInstID
                End With
                batReload_grdItem()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves the date and remark of the selected instruction; its lines are not touched.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        clsEagle.更材料破棄指示(CInt(fcbDisposeNo.SelectedValue), mdiBusinessSuite2.EMPLOYEE_ID, dteDisposeDate.Value.Date, txtDisposeRemark.Text, EagleClass.ePOP.ALL)
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' Remove is enabled only for an instruction with no items. After success, the list is reloaded
    ''' with nothing selected, the item grid empties and the guard unlocks the supplier box.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Dispose No: ") & fcbDisposeNo.Text & clsEagle.譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Remove Discrepancy Dispose"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            clsEagle.除材料破棄指示(CInt(fcbDisposeNo.SelectedValue), EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                fcbDisposeNo.LoadDataSet()
                fcbDisposeNo.ViewBySupplierID = iSupplierID
                fcbDisposeNo.SelectedValue = 0
                batReload_grdItem()
                sbrDataGuard()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the chosen outstanding line to the instruction, then settles the clear flags of the
    ''' line, its discrepancy and the instruction.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' The quantity is read from the box, either as offered by
            ' sbrToText_ReceiveDiscrepancyGrid or as typed. sbrDataGuard enables Add only for a
            ' positive number, so CDec gets numeric text.
            .增材料破棄(CInt(fcbDisposeNo.SelectedValue), iDiscrepancyInstID, iReceiveInstID, iPurchaseID, CDec(numDisposeQuantity.Text), txtDisposeNote.Text, bShipToStock, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                ' An excess never entered stock (Receiving Discrepancy books only a shortage), so
                ' its disposal leaves stock as it is.
                batVerifyClear(iDiscrepancyInstID, iReceiveInstID, iPurchaseID)
                ' This reload, after batVerifyClear, drops a line whose clear flag is now set,
                ' because the grid lists only lines matching FindByDiscrepancyClear No.
                ' batReload_grdItem then selects the new item as the last row.
                batReload_grdReceiveDiscrepancy()
                batReload_grdItem()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Correct takes the line keys from the selected item rather than from the outstanding grid,
    ''' because a cleared line is no longer listed there. That same line is recounted after the
    ''' change.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            ' The new quantity comes from the quantity box. sbrToText_ItemGrid does not fill that
            ' box, so it holds what was last offered for the outstanding row or what was typed.
            .改材料破棄(iItemID, grdDisposeItem.piDiscrepancyInstID, grdDisposeItem.piReceiveInstID, grdDisposeItem.piPurchaseID, CDec(numDisposeQuantity.Text), txtDisposeNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                batVerifyClear(grdDisposeItem.piDiscrepancyInstID, grdDisposeItem.piReceiveInstID, grdDisposeItem.piPurchaseID)
                batReload_grdReceiveDiscrepancy()
                batReload_grdItem()
                sbrDataGuard()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The line keys are copied before the confirmation and the delete, so the same line can be
    ''' recounted after its item is gone.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iDisInstID, iRecInstID, iPurID As Integer
        With grdDisposeItem
            iDisInstID = .piDiscrepancyInstID : iRecInstID = .piReceiveInstID : iPurID = .piPurchaseID
        End With
        mbrOkCancel = MsgBox(clsEagle.譯句子("Dispose No: ") & fcbDisposeNo.Text & vbCr & clsEagle.譯句子("Material: ") & grdDisposeItem.psMaterialNameNo & vbCr & clsEagle.譯句子("will be deleted permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete Discrepancy Dispose"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            With clsEagle
                ' The item is deleted by iItemID through 刪材料接收. On success, the line, its
                ' discrepancy and the instruction are recounted.
                .刪材料接收(iItemID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    batVerifyClear(iDisInstID, iRecInstID, iPurID)
                    batReload_grdReceiveDiscrepancy()
                    batReload_grdItem()
                    sbrDataGuard()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The sheet gets the supplier and instruction ids, and its two selectors are disabled so it
    ''' stays on this instruction.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        With New frmReceivingDiscrepancySheet
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Discrepancy Dispose Sheet for ") & fcbDisposeNo.Text
            .riSupplierID = iSupplierID
            .riDisposeInstID = CInt(fcbDisposeNo.SelectedValue)
            .fcbSupplierWithDiscrepancy.Enabled = False
            .fcbDisposeNo.Enabled = False
            .ShowDialog()
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Recounts whether the discrepancy line is fully dealt with, then the discrepancy as a whole
    ''' and the disposal instruction.
    ''' </summary>
    Private Sub batVerifyClear(ByVal iDisInstID As Integer, ByVal iRecInstID As Integer, ByVal iPurID As Integer)
        With clsEagle
            .驗接收差異已處理(iDisInstID, iRecInstID, iPurID)
            .驗接收差異指示已處理完(iDisInstID)
            ' The instruction id is read from the selector at the moment this runs. The selected
            ' instruction must therefore be the one the line belongs to; Add, Correct and Delete
            ' each call this with that instruction still selected.
            .驗材料破棄指示已清完(CInt(fcbDisposeNo.SelectedValue), iDisInstID, iRecInstID, iPurID)
        End With
    End Sub

    ''' <summary>
    ''' bToTextSub is held True while the fields are written, so the change to the quantity box
    ''' doesn't run the guard; callers run sbrDataGuard afterwards.
    ''' </summary>
    Private Sub sbrToText_ReceiveDiscrepancyGrid()
        bToTextSub = True
        With grdReceiveDiscrepancy
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Discrepancy To Dispose: ") & .psMaterialNameNo
            ' The offered quantity below is the absolute recorded quantity less the absolute
            ' amount already dealt with, as given by 算接收差異處理數 for these keys, and it is formatted
            ' with FORMAT_MATERIAL_QUANTITY. For example, -10 with 4 already dealt with gives 10 -
            ' 4 = 6; Abs makes the sign of either figure irrelevant.
            iDiscrepancyInstID = .piDiscrepancyInstID
            iReceiveInstID = .piReceiveInstID
            iPurchaseID = .piPurchaseID
            iReceiveID = .piReceiveID
            iMaterialID = .piMaterialID
            bShipToStock = .pbShipToStock
            ' The quantity still to deal with is offered.
            numDisposeQuantity.Text = Format(Math.Abs(.pdReceiveQuantity) - Math.Abs(clsEagle.算接收差異處理數(iDiscrepancyInstID, iReceiveInstID, iPurchaseID)), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End With
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Copies the selected item's id, note, quantity and stock flag. The quantity box is left
    ''' alone, so it keeps showing the outstanding row's remainder until typed over.
    ''' </summary>
    Private Sub sbrToText_ItemGrid()
        bToTextSub = True
        With grdDisposeItem
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Dispose Item: ") & .psMaterialNameNo
            iItemID = .piReceiveID
            txtDisposeNote.Text = .ptReceiveNote
            dItemQuantity = .pdReceiveQuantity
            bItemShipToStock = .pbShipToStock
        End With
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Runs only after Load, and not while code writes controls. A selected instruction locks the
    ''' supplier box. New needs a supplier and no instruction; Remove needs an instruction without
    ''' items; Add needs outstanding rows and a positive quantity; Correct needs items and a
    ''' positive quantity; Delete and Print need items. For example, instruction 5 with 2 items and
    ''' quantity 0 leaves Remove, Add and Correct off and Update, Delete and Print on.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And bNotInitialize Then
            Dim bInstruction As Boolean = CInt(fcbDisposeNo.SelectedValue) > 0
            ' AndAlso lets CDec run only on text that IsNumber accepts, so a blank or non-numeric
            ' box gives False rather than an error.
            Dim bQuantity As Boolean = numDisposeQuantity.IsNumber AndAlso CDec(numDisposeQuantity.Text) > 0
            fcbSupplierWithDiscrepancy.Enabled = Not bInstruction
            btnNew.Enabled = Not bInstruction And iSupplierID > 0
            btnUpdate.Enabled = bInstruction
            btnRemove.Enabled = bInstruction And grdDisposeItem.VisibleRowCount = 0
            btnAdd.Enabled = bInstruction And grdReceiveDiscrepancy.VisibleRowCount > 0 And bQuantity
            btnCorrect.Enabled = bInstruction And grdDisposeItem.VisibleRowCount > 0 And bQuantity
            btnDelete.Enabled = bInstruction And grdDisposeItem.VisibleRowCount > 0
            btnPrint.Enabled = bInstruction And grdDisposeItem.VisibleRowCount > 0
        End If
    End Sub

End Class

