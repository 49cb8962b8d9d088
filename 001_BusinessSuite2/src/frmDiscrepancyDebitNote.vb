''' <summary>
''' Discrepancy Discrepancy Debit Note: carries out the debit note of receiving discrepancies recorded by
''' frmReceivingDiscrepancy. A debit note instruction (Debit No) is made for a supplier, then each
''' outstanding discrepancy line of that supplier marked To Debit is added to it with the quantity
''' dealt with; the line and the discrepancy clear once fully dealt with.
''' </summary>
Public Class frmDiscrepancyDebitNote

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Values of the current rows, copied by sbrToText_ReceiveDiscrepancyGrid, sbrToText_ItemGrid
    ''' and the supplier selection. btnAdd, btnCorrect and btnDelete act on them, so they are
    ''' refreshed each time a grid is reloaded.
    ''' </summary>
    Private iSupplierID, iMaterialID As Integer
    Private iDiscrepancyInstID, iReceiveInstID, iPurchaseID, iReceiveID, iItemID As Integer
    Private dItemQuantity As Decimal
    Private mReceiveDiscountSum As Decimal
    Private bShipToStock, bItemShipToStock As Boolean
    ''' <summary>
    ''' Debit No numbering settings, read once in sbrApplyOption and passed to every number request
    ''' in btnNew_Click.
    ''' </summary>
    Private sFirstNo As String
    Private iPrefixLen, iDigitLen, iCountAdd As Integer

    ''' <summary>
    ''' bNotInitialize stays False until Load has filled the form, so the change events ignore that
    ''' filling. bCellChange lets a MouseUp skip the refresh its CurrentCellChanged just did.
    ''' bToTextSub is True while code writes into controls, so sbrDataGuard and Item_Changed ignore
    ''' those writes.
    ''' </summary>
    Private bNotInitialize, bCellChange, bToTextSub As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private ctlForm, ctlContainer As Control

    Private Sub sbrVariable()
        ' The current ids appear in the title bar only when mdiBusinessSuite2.DESIGN is set.
        If mdiBusinessSuite2.DESIGN Then
            Text = "Sup:" & iSupplierID & "  DebitIID:" & CInt(fcbDebitNo.SelectedValue) & "  DisIID:" & iDiscrepancyInstID & _
                "  RecIID:" & iReceiveInstID & "  PurID:" & iPurchaseID & "  ItemID:" & iItemID
        End If
    End Sub

    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' psFirstNo, piPrefixLength and piDigitLength are read right after this call and kept
            ' for btnNew_Click.
            .讀自動號碼("Debit No", mdiBusinessSuite2.ORGANIZATION_ID)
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
        dteDebitDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dtePaymentDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        ' Lists this organization's suppliers that still have discrepancies flagged To
        ' Debit/Credit and not cleared.
        With fcbSupplierWithDiscrepancy
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByToDebitCredit = FieldComboBox.eBoolean.Yes
            .FindByClear = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .LoadDataSet()
        End With
        With fcbDebitNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' Only instructions dated between DATA_PERIOD's start and end dates are listed. -1 is
            ' the value this form uses whenever no supplier is chosen.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
            .ViewBySupplierID = -1
        End With
        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        ' Outstanding lines: flagged To Debit, not yet debited, not cleared.
        With grdReceiveDiscrepancy
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialDebitQuery_Auto
            .FindByBillOrgID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscrepancyType = ReceiveDiscrepancyGrid.eDiscrepancyType.DiscrepancyDebit
            .FindByDiscrepancyClear = ReceiveDiscrepancyGrid.eBoolean.No
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialDebitQuery_Auto
        End With
        With grdDebitItem
            .ShowColumn = SupplierBillGrid.eGridStyle.MaterialDebit_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = SupplierBillGrid.eGridStyle.MaterialDebit_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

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
    ''' sbrApplyOption runs first so clsEagle is connected and the numbering is read. batReset then
    ''' fills the form while bNotInitialize is still False, so the selection and cell events it
    ''' raises do nothing.
    ''' </summary>
    Private Sub frmDiscrepancyDebitNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        batReset()
        ' Set after the first load so the events raised while filling are ignored.
        bNotInitialize = True
        ' sbrDataGuard does nothing until bNotInitialize is True, so this is the first time the
        ' buttons are set.
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub frmDiscrepancyDebitNote_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub fcbSupplierWithDiscrepancy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithDiscrepancy.SelectedIndexChanged
        ' Acts only on a change made by the user (NotSystemChange) that carries a numeric value. A
        ' supplier of 0 becomes -1 for the instruction list.
        If bNotInitialize And fcbSupplierWithDiscrepancy.NotSystemChange And IsNumeric(fcbSupplierWithDiscrepancy.SelectedValue) Then
            iSupplierID = CInt(fcbSupplierWithDiscrepancy.SelectedValue)
            With fcbDebitNo
                If iSupplierID = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = iSupplierID
                ' Clearing the instruction choice starts the new supplier with no instruction.
                ' sbrDataGuard then leaves New enabled and Update, Add, Correct, Delete and Print
                ' disabled.
                .SelectedValue = 0
            End With
            txtDebitAttention.ResetText()
            ' The supplier's mail address fills the address box, which the user can edit before
            ' New saves it with the instruction.
            txtDebitAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.SUPPLIER, iSupplierID, EagleClass.eGetString.MAIL_ADDRESS)
            batReload_grdReceiveDiscrepancy()
            batReload_grdItem()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Choosing an instruction shows its particulars and the lines already debited under it.
    ''' </summary>
    Private Sub fcbDebitNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDebitNo.SelectedIndexChanged
        If bNotInitialize And fcbDebitNo.NotSystemChange And IsNumeric(fcbDebitNo.SelectedValue) Then
            ' A value of 0 loads no particulars, but the line grid is still reloaded, with -1 as
            ' the instruction id.
            If CInt(fcbDebitNo.SelectedValue) > 0 Then
                With clsEagle
                    .讀供應商帳單指示(CInt(fcbDebitNo.SelectedValue))
                    dteDebitDate.Value = .pyBillDate
                    dtePaymentDate.Value = .pyPaymentDate
                    fcbPaymentMode.SelectedValue = .piPaymentID
                    txtDebitAttention.Text = .psDebitAttention
                    txtDebitAddress.Text = .ptDebitAddress
                    txtDebitRemark.Text = .ptBillRemark
                End With
            End If
            batReload_grdItem()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdReceiveDiscrepancy_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.CurrentCellChanged
        ' NotLoadDataSet stops a grid reload from being taken as a user's move. bCellChange is set
        ' so the MouseUp of the same click does not repeat the refresh.
        If grdReceiveDiscrepancy.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdReceiveDiscrepancy_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReceiveDiscrepancy.MouseUp
        ' A click that stays on the current cell raises no CurrentCellChanged, so the refresh is
        ' done here. The flag is cleared after every MouseUp, whether it was used or not.
        If Not bCellChange Then
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdDebitItem_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDebitItem.CurrentCellChanged
        If grdDebitItem.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdDebitItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDebitItem.MouseUp
        If Not bCellChange Then
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdBoth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.Leave, grdDebitItem.Leave
        ' Leaving a grid clears the flag, so a cell change made from the keyboard does not swallow
        ' the refresh of the next click.
        bCellChange = False
    End Sub

    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitNote.TextChanged
        ' Edits to the debit note re-check the buttons, except while sbrToText_ItemGrid writes the
        ' note itself.
        If bNotInitialize And Not bToTextSub Then sbrDataGuard()
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means nothing changed, so the form is left alone. With rbReverse
            ' the whole form is translated again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .pnlName.Text = grdReceiveDiscrepancy.psMaterialNameNo
            .ShowDialog()
        End With
    End Sub

    Private Sub batReset()
        bToTextSub = True
        ' The supplier list is reloaded so its Clear and To Debit/Credit filters are applied again
        ' after lines were added or removed.
        fcbSupplierWithDiscrepancy.LoadDataSet()
        fcbSupplierWithDiscrepancy.ResetBox()
        iSupplierID = 0
        fcbDebitNo.ViewBySupplierID = -1
        dteDebitDate.Value = Today
        dtePaymentDate.Value = Today
        txtDebitAttention.ResetText()
        txtDebitAddress.ResetText()
        txtDebitRemark.ResetText()
        ' Cleared before the grid reloads, because their sbrToText routines set and clear the flag
        ' themselves.
        bToTextSub = False
        batReload_grdReceiveDiscrepancy()
        batReload_grdItem()
    End Sub

    Private Sub batReload_grdReceiveDiscrepancy()
        With grdReceiveDiscrepancy
            ' A supplier of 0 or less means none is chosen and becomes -1.
            If iSupplierID <= 0 Then .FindBySupplierID = -1 Else .FindBySupplierID = iSupplierID
            .LoadReceiveDiscrepancy()
        End With
        sbrToText_ReceiveDiscrepancyGrid()
    End Sub

    Private Sub batReload_grdItem()
        With grdDebitItem
            ' CInt of an empty selection (Nothing) is 0, so having no instruction chosen also
            ' gives -1.
            If CInt(fcbDebitNo.SelectedValue) <= 0 Then .FindByBillInstID = -1 Else .FindByBillInstID = CInt(fcbDebitNo.SelectedValue)
            .LoadSupplierBill()
            ' The last row becomes current. The guard avoids setting a row on an empty grid.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
        End With
        sbrToText_ItemGrid()
    End Sub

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
            Do
                iCountAdd += 1
                ' Each pass asks for the next number and tries to create the instruction with it;
                ' pbExist True means the number was taken. If the first two numbers are taken, the
                ' third pass succeeds with iCountAdd = 3.
                fcbDebitNo.Text = .取下索款號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstNo)
                .新材料索款指示(iSupplierID, CInt(fcbPaymentMode.SelectedValue), mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, fcbDebitNo.Text, dteDebitDate.Value.Date, dtePaymentDate.Value.Date, 0, txtDebitAttention.Text, fcbSupplierWithDiscrepancy.Text, txtDebitAddress.Text, txtDebitRemark.Text, EagleClass.ePOP.NONE)
            Loop Until Not .pbExist Or iCountAdd = 300
            ' Shown only after 300 taken numbers. pbSuccess then decides whether the form moves
            ' on.
            If .pbExist Then MsgBox(.譯句子("Error when attempt to create Debit No"))

            If .pbSuccess Then
                With fcbDebitNo
                    ' The list is reloaded so it holds the new number, narrowed to this supplier,
                    ' and the new piBillInstID is chosen.
                    .LoadDataSet()
                    .ViewBySupplierID = iSupplierID
                    .SelectedValue = clsEagle.piBillInstID
                End With
                batReload_grdItem()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Writes the values in the boxes back to the chosen instruction. The supplier name is
        ' taken from the supplier box's text.
        clsEagle.更材料索款指示(CInt(fcbDebitNo.SelectedValue), CInt(fcbPaymentMode.SelectedValue), mdiBusinessSuite2.EMPLOYEE_ID, dteDebitDate.Value.Date, dtePaymentDate.Value.Date, 0, txtDebitAttention.Text, fcbSupplierWithDiscrepancy.Text, txtDebitAddress.Text, txtDebitRemark.Text, EagleClass.ePOP.ALL)
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' Adds the chosen outstanding line to the instruction, then settles the clear flags of the
    ''' line, its discrepancy and the instruction.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' The amount debited is the size of the line's item nett (a shortage's is negative),
            ' as Supplier Bill takes a receipt's nett for its bill row.
            .增供應商帳單_標材料接收_已帳單及處理(CInt(fcbDebitNo.SelectedValue), iReceiveID, Math.Abs(mReceiveDiscountSum), txtDebitNote.Text, EagleClass.ePOP.ALL)
            ' On success the total is recounted before the clear flags are checked, so both
            ' include the new line. The outstanding grid is then reloaded, and its filter leaves
            ' the debited line out. For example, a shortage whose nett is -120.50 is debited as
            ' 120.50.
            If .pbSuccess Then
                batCalculateUpdate_BillInstAmount()
                batVerifyClear(iDiscrepancyInstID, iReceiveInstID, iPurchaseID)
                batReload_grdReceiveDiscrepancy()
                batReload_grdItem()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            ' Only the note text of the chosen debit line changes, so the instruction total is not
            ' recounted here.
            .改材料差異索款(iItemID, txtDebitNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                batReload_grdReceiveDiscrepancy()
                batReload_grdItem()
                sbrDataGuard()
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iDisInstID, iRecInstID, iPurID As Integer
        With grdDebitItem
            ' The line's ids come from the debit-line grid, not from the outstanding grid that
            ' btnAdd uses. They are copied before the delete so the clear check that follows works
            ' on the line just removed.
            iDisInstID = .piDiscrepancyInstID : iRecInstID = .piReceiveInstID : iPurID = .piPurchaseID
        End With
        mbrOkCancel = MsgBox(clsEagle.譯句子("Debit No: ") & fcbDebitNo.Text & vbCr & clsEagle.譯句子("Material: ") & grdDebitItem.psMaterialNameNo & vbCr & clsEagle.譯句子("will be deleted permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete Discrepancy Debit Note"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            With clsEagle
                .刪供應商帳單_標材料接收_已帳單及處理(iItemID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    ' Same order as btnAdd_Click: total first, then the clear flags, then the
                    ' reloads.
                    batCalculateUpdate_BillInstAmount()
                    batVerifyClear(iDisInstID, iRecInstID, iPurID)
                    batReload_grdReceiveDiscrepancy()
                    batReload_grdItem()
                    sbrDataGuard()
                End If
            End With
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The sheet opens for this supplier and instruction with both of its selectors locked, so
        ' it shows only the note on screen.
        With New frmReceivingDiscrepancySheet
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Discrepancy Debit Note Sheet for ") & fcbDebitNo.Text
            .riSupplierID = iSupplierID
            .riDebitInstID = CInt(fcbDebitNo.SelectedValue)
            .fcbSupplierWithDiscrepancy.Enabled = False
            .fcbDebitNo.Enabled = False
            .ShowDialog()
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Recounts whether the discrepancy line is fully dealt with, then the discrepancy as a whole
    ''' and the debit note instruction.
    ''' </summary>
    Private Sub batVerifyClear(ByVal iDisInstID As Integer, ByVal iRecInstID As Integer, ByVal iPurID As Integer)
        With clsEagle
            .驗接收差異指示已處理完(iDisInstID)
        End With
    End Sub

    ''' <summary>
    ''' The note's amount is the sum of its lines, stored as Supplier Bill stores a bill's total.
    ''' </summary>
    Private Sub batCalculateUpdate_BillInstAmount()
        With clsEagle
            ' clsEagle sums the instruction's total from its lines, and the total is written back
            ' under the same id. This must run after an add or delete so the change is included.
            .更供應商帳單指示總額_驗已付款(CInt(fcbDebitNo.SelectedValue), .算供應商帳單指示_稅後小總額(CInt(fcbDebitNo.SelectedValue)), EagleClass.ePOP.ALL)
        End With
    End Sub

    Private Sub sbrToText_ReceiveDiscrepancyGrid()
        ' Copies the current outstanding line into the fields btnAdd_Click uses. bToTextSub holds
        ' off sbrDataGuard while this runs.
        bToTextSub = True
        With grdReceiveDiscrepancy
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Discrepancy To Debit: ") & .psMaterialNameNo
            iDiscrepancyInstID = .piDiscrepancyInstID
            iReceiveInstID = .piReceiveInstID
            iPurchaseID = .piPurchaseID
            iReceiveID = .piReceiveID
            iMaterialID = .piMaterialID
            bShipToStock = .pbShipToStock
            mReceiveDiscountSum = .pmReceiveDiscountSum
        End With
        bToTextSub = False
    End Sub

    Private Sub sbrToText_ItemGrid()
        bToTextSub = True
        With grdDebitItem
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Debit Item: ") & .psMaterialNameNo
            iItemID = .piBillID
            ' Writing txtDebitNote raises TextChanged; bToTextSub keeps Item_Changed from acting
            ' on it.
            txtDebitNote.Text = .ptBillNote
        End With
        bToTextSub = False
    End Sub

    Private Sub sbrDataGuard()
        If Not bToTextSub And bNotInitialize Then
            ' With a supplier chosen but no instruction, the supplier box and New are enabled and
            ' the rest disabled. With an instruction chosen, the supplier box and New are disabled
            ' and Update is enabled. Add then also needs an outstanding row, and Correct, Delete
            ' and Print need a debit line.
            Dim bInstruction As Boolean = CInt(fcbDebitNo.SelectedValue) > 0
            Dim bQuantity As Boolean = True
            fcbSupplierWithDiscrepancy.Enabled = Not bInstruction
            btnNew.Enabled = Not bInstruction And iSupplierID > 0
            btnUpdate.Enabled = bInstruction
            btnAdd.Enabled = bInstruction And grdReceiveDiscrepancy.VisibleRowCount > 0 And bQuantity
            btnCorrect.Enabled = bInstruction And grdDebitItem.VisibleRowCount > 0 And bQuantity
            btnDelete.Enabled = bInstruction And grdDebitItem.VisibleRowCount > 0
            btnPrint.Enabled = bInstruction And grdDebitItem.VisibleRowCount > 0
        End If
    End Sub

End Class

