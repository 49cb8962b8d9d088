''' <summary>
''' Discrepancy Discrepancy Return: carries out the return of receiving discrepancies recorded by
''' frmReceivingDiscrepancy. A return instruction (Return No) is made for a supplier, then each
''' outstanding discrepancy line of that supplier marked To Return is added to it with the quantity
''' dealt with; the line and the discrepancy clear once fully dealt with.
''' </summary>
Public Class frmDiscrepancyReturn

    ''' <summary>
    ''' Shared data-access object for every database call on this form. Each call leaves its outcome
    ''' in properties such as pbSuccess, pbExist and piReturnInstID, so callers read them right
    ''' after the call. Its connection settings are filled in sbrApplyOption, which Load runs before
    ''' anything else.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' iSupplierID is 0 when no supplier is chosen. The reload routines and the supplier handler
    ''' turn 0 into the filter value -1.
    ''' </summary>
    Private iSupplierID, iMaterialID As Integer
    ''' <summary>
    ''' The first three IDs are copied from the current row of grdReceiveDiscrepancy by
    ''' sbrToText_ReceiveDiscrepancyGrid, and btnAdd sends them. iItemID comes from the current row
    ''' of grdReturnItem and is the key that Correct and Delete act on.
    ''' </summary>
    Private iDiscrepancyInstID, iReceiveInstID, iPurchaseID, iReceiveID, iItemID As Integer
    Private dItemQuantity As Decimal
    Private bShipToStock, bItemShipToStock As Boolean
    ''' <summary>
    ''' The numbering settings are read once in sbrApplyOption and passed unchanged to every number
    ''' request in btnNew.
    ''' </summary>
    Private sFirstNo As String
    ''' <summary>
    ''' iCountAdd counts the number attempts in btnNew.
    ''' </summary>
    Private iPrefixLen, iDigitLen, iCountAdd As Integer

    ''' <summary>
    ''' bNotInitialize stays False until Load finishes, so handlers ignore events raised by the
    ''' first fill. bCellChange lets the MouseUp after a cell change skip a second transfer.
    ''' bToTextSub is True while grid values are copied into controls, so their TextChanged events
    ''' do not run sbrDataGuard on half-copied values.
    ''' </summary>
    Private bNotInitialize, bCellChange, bToTextSub As Boolean
    Private mbrOkCancel As MsgBoxResult
    ''' <summary>
    ''' These are For Each loop variables held as fields. Each loop is driven by its own enumerator,
    ''' so the recursion in sbrScanControl overwriting ctlContainer does not make the outer loop
    ''' skip controls.
    ''' </summary>
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Works only when DESIGN is set, putting the working IDs into the title bar. It is called
    ''' after each state change so the title tracks the current selection.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "Sup:" & iSupplierID & "  ReturnIID:" & CInt(fcbReturnNo.SelectedValue) & "  DisIID:" & iDiscrepancyInstID & _
                "  RecIID:" & iReceiveInstID & "  PurID:" & iPurchaseID & "  ItemID:" & iItemID
        End If
    End Sub

    ''' <summary>
    ''' Copies the connection settings from the MDI parent into both helper objects. It must run
    ''' before sbrApplyConfig, because the combo loads and the numbering lookup below depend on it.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' The lookup for "Return No" in this organization fills psFirstNo, piPrefixLength and
            ' piDigitLength, which are read back at once.
            .讀自動號碼("Return No", mdiBusinessSuite2.ORGANIZATION_ID)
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
        dteReturnDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        ' Lists the suppliers of this organization that have discrepancies flagged To Return and
        ' not yet cleared.
        With fcbSupplierWithDiscrepancy
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByToReturn = FieldComboBox.eBoolean.Yes
            .FindByClear = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .LoadDataSet()
        End With
        With fcbReturnNo
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' Only instructions dated between the start and end of the current data period are
            ' loaded. ViewBySupplierID -1 is the value the form uses whenever no supplier is
            ' chosen.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .LoadDataSet()
            .ViewBySupplierID = -1
        End With
        With fcbShipMethod
            .DisplayField = FieldComboBox.eField.ShipMethod
            .LoadDataSet()
        End With

        ' Outstanding lines: flagged To Return, not yet returned, not cleared.
        With grdReceiveDiscrepancy
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialReturn_Auto
            .FindByBillOrgID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscrepancyType = ReceiveDiscrepancyGrid.eDiscrepancyType.DiscrepancyReturn
            .FindByDiscrepancyClear = ReceiveDiscrepancyGrid.eBoolean.No
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialReturn_Auto
        End With
        ' The rows actually shown here are chosen later by FindByReturnInstID in
        ' batReload_grdItem.
        With grdReturnItem
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialReturn_Auto
            .FindByDiscrepancyInstID = 0
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.MaterialReturn_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip to the translated help text looked up by form name and control
    ''' name. It recurses into controls whose type is listed in ContainerType, so controls inside
    ''' panels also get tips.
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
    ''' Connection settings come first, then filters and the first loads, tooltips, translation and
    ''' a reset. sbrDataGuard does nothing until bNotInitialize is True, so the call after it is the
    ''' first to set the buttons.
    ''' </summary>
    Private Sub frmDiscrepancyReturn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub frmDiscrepancyReturn_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops the form's name from FORM_OPEN_ARRAYLIST so the entry does not outlive the form.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub fcbSupplierWithDiscrepancy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithDiscrepancy.SelectedIndexChanged
        ' Acts only on user changes with a numeric value. For example, choosing supplier 12 sets
        ' ViewBySupplierID to 12 and clears the instruction, so grdReturnItem reloads with filter
        ' -1 and no instruction carries over from the previous supplier.
        If bNotInitialize And fcbSupplierWithDiscrepancy.NotSystemChange And IsNumeric(fcbSupplierWithDiscrepancy.SelectedValue) Then
            iSupplierID = CInt(fcbSupplierWithDiscrepancy.SelectedValue)
            With fcbReturnNo
                If iSupplierID = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = iSupplierID
                .SelectedValue = 0
            End With
            txtReturnAttention.ResetText()
            ' The address is refilled from the supplier's mail address, and the attention line is
            ' cleared, whenever the supplier changes.
            txtReturnAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.SUPPLIER, iSupplierID, EagleClass.eGetString.MAIL_ADDRESS)
            batReload_grdReceiveDiscrepancy()
            batReload_grdItem()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Choosing an instruction shows its particulars and the lines already returned under it.
    ''' </summary>
    Private Sub fcbReturnNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbReturnNo.SelectedIndexChanged
        ' With a value of 0 the header fields keep what they held, but the item grid still reloads
        ' with filter -1. The grid reloads before sbrDataGuard because the guard reads
        ' VisibleRowCount.
        If bNotInitialize And fcbReturnNo.NotSystemChange And IsNumeric(fcbReturnNo.SelectedValue) Then
            If CInt(fcbReturnNo.SelectedValue) > 0 Then
                With clsEagle
                    .讀材料退還指示(CInt(fcbReturnNo.SelectedValue))
                    dteReturnDate.Value = .pyReturnDate
                    txtReturnRemark.Text = .ptReturnRemark
                    fcbShipMethod.SelectedValue = .piShipID
                    txtReturnAttention.Text = .psReturnAttention
                    txtReturnAddress.Text = .ptReturnAddress
                End With
            End If
            batReload_grdItem()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdReceiveDiscrepancy_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.CurrentCellChanged
        ' NotLoadDataSet excludes cell changes raised while the grid is loading. Setting
        ' bCellChange stops the MouseUp of the same click from repeating the transfer.
        If grdReceiveDiscrepancy.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdReceiveDiscrepancy_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReceiveDiscrepancy.MouseUp
        ' Covers clicks that do not move the current cell, such as a second click on the same row.
        ' The flag is always reset afterwards.
        If Not bCellChange Then
            sbrToText_ReceiveDiscrepancyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdReturnItem_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReturnItem.CurrentCellChanged
        If grdReturnItem.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdReturnItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReturnItem.MouseUp
        If Not bCellChange Then
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the flag on leaving either grid, so a stale True cannot swallow the next MouseUp in
    ''' the other grid.
    ''' </summary>
    Private Sub grdBoth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.Leave, grdReturnItem.Leave
        bCellChange = False
    End Sub

    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReturnQuantity.TextChanged, txtReturnNote.TextChanged
        ' Re-evaluates the buttons as the user types a quantity or note, but not while a grid row
        ' is being copied in.
        If bNotInitialize And Not bToTextSub Then sbrDataGuard()
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means nothing was changed. clsEagle.Translate is set again so
            ' later translated messages use the updated dataset.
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
        ' bToTextSub is held True while the header controls are reset, so their change events do
        ' not run the guard mid-reset. It is cleared before the grid reloads, because the
        ' sbrToText routines set and clear it themselves.
        bToTextSub = True
        ' Reloading the supplier list drops suppliers whose flagged discrepancies have all
        ' cleared.
        fcbSupplierWithDiscrepancy.LoadDataSet()
        fcbSupplierWithDiscrepancy.ResetBox()
        iSupplierID = 0
        fcbReturnNo.ViewBySupplierID = -1
        dteReturnDate.Value = Today
        txtReturnAttention.ResetText()
        txtReturnAddress.ResetText()
        txtReturnRemark.ResetText()
        bToTextSub = False
        batReload_grdReceiveDiscrepancy()
        batReload_grdItem()
    End Sub

    Private Sub batReload_grdReceiveDiscrepancy()
        With grdReceiveDiscrepancy
            ' A supplier ID of 0 or less becomes the filter value -1. After loading, the current
            ' row is copied into the working fields and its outstanding quantity is offered.
            If iSupplierID <= 0 Then .FindBySupplierID = -1 Else .FindBySupplierID = iSupplierID
            .LoadReceiveDiscrepancy()
        End With
        sbrToText_ReceiveDiscrepancyGrid()
    End Sub

    Private Sub batReload_grdItem()
        With grdReturnItem
            ' An instruction ID of 0 or less becomes -1. The last row is made current before its
            ' values are copied, so Correct and Delete act on it until the user picks another row.
            If CInt(fcbReturnNo.SelectedValue) <= 0 Then .FindByReturnInstID = -1 Else .FindByReturnInstID = CInt(fcbReturnNo.SelectedValue)
            .LoadReceiveDiscrepancy()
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
                ' Each pass requests the next number from the organization's prefix and digit
                ' settings and tries to create the instruction. pbExist means the number was
                ' taken, so the loop tries again. For example, if two numbers are taken, the third
                ' pass succeeds with iCountAdd = 3.
                fcbReturnNo.Text = .取下退還號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstNo)
                .新材料退還指示(iSupplierID, CInt(fcbShipMethod.SelectedValue), mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, fcbReturnNo.Text, dteReturnDate.Value.Date, 0, txtReturnAttention.Text, fcbSupplierWithDiscrepancy.Text, txtReturnAddress.Text, txtReturnRemark.Text, EagleClass.ePOP.NONE)
            Loop Until Not .pbExist Or iCountAdd = 300
            If .pbExist Then MsgBox(.譯句子("Error when attempt to create Return No"))

            ' On success the list reloads and the new instruction, piReturnInstID, is selected.
            ' The item grid and buttons are then refreshed here directly rather than through the
            ' selection event.
            If .pbSuccess Then
                With fcbReturnNo
                    .LoadDataSet()
                    .ViewBySupplierID = iSupplierID
                    .SelectedValue = clsEagle.piReturnInstID
                End With
                batReload_grdItem()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Writes the header fields back to the selected instruction.
        clsEagle.更材料退還指示(CInt(fcbReturnNo.SelectedValue), CInt(fcbShipMethod.SelectedValue), mdiBusinessSuite2.EMPLOYEE_ID, dteReturnDate.Value.Date, 0, txtReturnAttention.Text, fcbSupplierWithDiscrepancy.Text, txtReturnAddress.Text, txtReturnRemark.Text, EagleClass.ePOP.ALL)
        sbrDataGuard()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Return No: ") & fcbReturnNo.Text & clsEagle.譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Remove Discrepancy Return"))
        ' Remove is enabled only when the instruction has no item lines. After removal the
        ' selection returns to 0 and the item grid reloads with filter -1.
        If mbrOkCancel = MsgBoxResult.Ok Then
            clsEagle.除材料退還指示(CInt(fcbReturnNo.SelectedValue), EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                fcbReturnNo.LoadDataSet()
                fcbReturnNo.ViewBySupplierID = iSupplierID
                fcbReturnNo.SelectedValue = 0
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
            ' Uses the IDs captured from the current outstanding row and the quantity in
            ' numReturnQuantity, which the guard requires to be above 0.
            .增材料退還(CInt(fcbReturnNo.SelectedValue), iDiscrepancyInstID, iReceiveInstID, iPurchaseID, CDec(numReturnQuantity.Text), txtReturnNote.Text, bShipToStock, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                ' An excess never entered stock (Receiving Discrepancy books only a shortage), so
                ' its return leaves stock as it is.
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
            ' The IDs come from the current row of grdReturnItem rather than the outstanding grid,
            ' since the line being corrected may no longer be listed as outstanding.
            .改材料退還(iItemID, grdReturnItem.piDiscrepancyInstID, grdReturnItem.piReceiveInstID, grdReturnItem.piPurchaseID, CDec(numReturnQuantity.Text), txtReturnNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                batVerifyClear(grdReturnItem.piDiscrepancyInstID, grdReturnItem.piReceiveInstID, grdReturnItem.piPurchaseID)
                batReload_grdReceiveDiscrepancy()
                batReload_grdItem()
                sbrDataGuard()
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The row's IDs are captured before the confirmation and the deletion, because after
        ' deletion the row is gone. batVerifyClear still needs them to recount the clear flags.
        Dim iDisInstID, iRecInstID, iPurID As Integer
        With grdReturnItem
            iDisInstID = .piDiscrepancyInstID : iRecInstID = .piReceiveInstID : iPurID = .piPurchaseID
        End With
        mbrOkCancel = MsgBox(clsEagle.譯句子("Return No: ") & fcbReturnNo.Text & vbCr & clsEagle.譯句子("Material: ") & grdReturnItem.psMaterialNameNo & vbCr & clsEagle.譯句子("will be deleted permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete Discrepancy Return"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            With clsEagle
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

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The sheet opens preset to this supplier and instruction, with both of its selectors
        ' disabled so it stays on them.
        With New frmReceivingDiscrepancySheet
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Discrepancy Return Sheet for ") & fcbReturnNo.Text
            .riSupplierID = iSupplierID
            .riReturnInstID = CInt(fcbReturnNo.SelectedValue)
            .fcbSupplierWithDiscrepancy.Enabled = False
            .fcbReturnNo.Enabled = False
            .ShowDialog()
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Recounts whether the discrepancy line is fully dealt with, then the discrepancy as a whole
    ''' and the return instruction.
    ''' </summary>
    Private Sub batVerifyClear(ByVal iDisInstID As Integer, ByVal iRecInstID As Integer, ByVal iPurID As Integer)
        With clsEagle
            .驗接收差異已處理(iDisInstID, iRecInstID, iPurID)
            .驗接收差異指示已處理完(iDisInstID)
            .驗材料退還指示已清完(CInt(fcbReturnNo.SelectedValue), iDisInstID, iRecInstID, iPurID)
        End With
    End Sub

    Private Sub sbrToText_ReceiveDiscrepancyGrid()
        bToTextSub = True
        With grdReceiveDiscrepancy
            ' TransferToVariable loads the current row into the p-properties before they are read
            ' below.
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Discrepancy To Return: ") & .psMaterialNameNo
            iDiscrepancyInstID = .piDiscrepancyInstID
            iReceiveInstID = .piReceiveInstID
            iPurchaseID = .piPurchaseID
            iReceiveID = .piReceiveID
            iMaterialID = .piMaterialID
            bShipToStock = .pbShipToStock
            ' The quantity still to deal with is offered.
            numReturnQuantity.Text = Format(Math.Abs(.pdReceiveQuantity) - Math.Abs(clsEagle.算接收差異處理數(iDiscrepancyInstID, iReceiveInstID, iPurchaseID)), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End With
        bToTextSub = False
    End Sub

    Private Sub sbrToText_ItemGrid()
        bToTextSub = True
        With grdReturnItem
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Return Item: ") & .psMaterialNameNo
            ' piReceiveID of the item row becomes iItemID, the key used by Correct and Delete.
            iItemID = .piReceiveID
            txtReturnNote.Text = .ptReceiveNote
            dItemQuantity = .pdReceiveQuantity
            bItemShipToStock = .pbShipToStock
        End With
        bToTextSub = False
    End Sub

    Private Sub sbrDataGuard()
        If Not bToTextSub And bNotInitialize Then
            ' A chosen instruction locks the supplier, so lines from another supplier cannot be
            ' added to it. New needs a supplier and no instruction. For example, with an
            ' instruction but an empty item grid, only Update, Remove and possibly Add are
            ' enabled.
            Dim bInstruction As Boolean = CInt(fcbReturnNo.SelectedValue) > 0
            ' AndAlso keeps CDec from running on non-numeric text.
            Dim bQuantity As Boolean = numReturnQuantity.IsNumber AndAlso CDec(numReturnQuantity.Text) > 0
            fcbSupplierWithDiscrepancy.Enabled = Not bInstruction
            btnNew.Enabled = Not bInstruction And iSupplierID > 0
            btnUpdate.Enabled = bInstruction
            btnRemove.Enabled = bInstruction And grdReturnItem.VisibleRowCount = 0
            btnAdd.Enabled = bInstruction And grdReceiveDiscrepancy.VisibleRowCount > 0 And bQuantity
            btnCorrect.Enabled = bInstruction And grdReturnItem.VisibleRowCount > 0 And bQuantity
            btnDelete.Enabled = bInstruction And grdReturnItem.VisibleRowCount > 0
            btnPrint.Enabled = bInstruction And grdReturnItem.VisibleRowCount > 0
        End If
    End Sub

End Class

