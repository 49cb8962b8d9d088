''' <summary>
''' Drives a supplier-bill screen: the user picks a supplier, creates or opens a bill instruction,
''' and moves received-material lines from grdMaterialReceive into grdSupplierBill, either one at a
''' time, by receive number or by purchase number. Combo and grid handlers copy the current row into
''' shared fields (iBillInstID, iReceiveID, iReceiveInstID, iBillID) through
''' sbrToText_MaterialReceive and sbrToText_SupplierBill. sbrDataGuard then enables buttons from
''' those fields, and sbrVariable refreshes the design caption. Writes go through clsEagle, and most
''' are followed by a pbSuccess check before grids, combos and totals are reloaded. Boolean guard
''' fields (bNotInitialize, bReset, bToTextSub, bReadInstruction, bCellChange) stop handlers from
''' reacting to changes the code itself makes, so those checks must be kept when handlers are
''' edited.
''' </summary>
Public Class frmSupplierBill

#Region " Variable "
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Offset passed to 編自動日期碼 while btnNew_Click searches for an unused automatic bill number; it
    ''' also counts the attempts, up to 300.
    ''' </summary>
    Private iSecondAdd As Integer
    ''' <summary>
    ''' Currency ID of the selected supplier, or 0 when no supplier is chosen; it is combined with
    ''' iBillInstID to compute numTotalDeposit.
    ''' </summary>
    Private iSupplierCurID As Integer
    ''' <summary>
    ''' Payment term in days from the chosen payment mode; the payment date is the bill date plus
    ''' this many days.
    ''' </summary>
    Private iPaymentTerm As Integer
    ''' <summary>
    ''' Receive IDs of the current row, set by whichever sbrToText_* ran last; btnAdd, btnDelete and
    ''' sbrDataGuard read them.
    ''' </summary>
    Private iReceiveID As Integer
    Private iReceiveInstID As Integer
    ''' <summary>
    ''' Current bill item ID. sbrToText_MaterialReceive forces it to 0, so a value above 0 means a
    ''' billed row of grdSupplierBill is current, and sbrDataGuard offers Delete rather than Add.
    ''' </summary>
    Private iBillID As Integer
    ''' <summary>
    ''' Open bill instruction; 0 or less means no bill is open, which selects the first of the two
    ''' layouts in sbrDataGuard.
    ''' </summary>
    Private iBillInstID As Integer
    Private sBillNo As String
    Private mSurcharge As Decimal
    ''' <summary>
    ''' Scratch result shared by the four fx*In_* lookup functions.
    ''' </summary>
    Private bContainInDataSet As Boolean
    ''' <summary>
    ''' False until the Load handler has filled the grids and combos; most handlers test it, so
    ''' events raised during setup are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Read by chkShowBillPaymentDone_CheckedChanged: while it is False, reloading the bill combo
    ''' also clears its selection.
    ''' </summary>
    Private bKeyUpEvent As Boolean
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged handler so that the MouseUp from the same click does not
    ''' copy the row and guard the buttons a second time; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while batReset or sbrApplyParameter rewrite controls, and around reloads of the bill
    ''' combo; it suppresses change tracking, the payment-mode handler and sbrDataGuard.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while sbrToText_* copy a grid row into controls. Those writes therefore do not mark the
    ''' bill as changed, and they do not make the payment-mode handler reload the grid.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Mutual-exclusion pair: each receive/purchase handler zeroes the other combo, and this flag
    ''' keeps that combo's handler from running in turn and overwriting the view.
    ''' </summary>
    Private bReceiveNoSelect As Boolean
    Private bPurchaseNoSelect As Boolean
    ''' <summary>
    ''' Set when the header remark, bill date or payment date is edited by the user; tested on
    ''' close.
    ''' </summary>
    Private bInstructionChanged As Boolean
    ''' <summary>
    ''' Set when the item note is edited while a bill is open; tested on close.
    ''' </summary>
    Private bItemChanged As Boolean
    ''' <summary>
    ''' True while fcbBillNo_SelectedIndexChanged writes a stored bill header into the controls. The
    ''' payment-mode and date handlers then neither recompute the payment date from the term nor
    ''' flag an edit.
    ''' </summary>
    Private bReadInstruction As Boolean
    ''' <summary>
    ''' Loop variables of the fx*In_* row scans.
    ''' </summary>
    Private rwMaterialReceive As DataRow
    Private rwSupplierBill As DataRow
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private mbrYesNoCancel As MsgBoxResult
    ''' <summary>
    ''' Loop variables for sbrControlSetting and the recursive sbrScanControl.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' Instance through which connection settings, organization, employee, data period and formats
    ''' are read; other settings such as DESIGN and CONFIG_HASHTABLE are read through the
    ''' mdiBusinessSuite2 type name.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2
#End Region

#Region " Sub "
    ''' <summary>
    ''' Runs only when mdiBusinessSuite2.DESIGN is True. It puts the four current IDs in the title
    ''' bar so the state built by the handlers can be watched; otherwise the caption is left as it
    ''' is.
    ''' </summary>
    Private Sub sbrVariable()

        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "BilInst:" & iBillInstID & _
            "  Bil:" & iBillID & _
            "  RecInst:" & iReceiveInstID & _
            "  Rec:" & iReceiveID
        End If

    End Sub

    ''' <summary>
    ''' Copies connection and translation settings onto clsEagle and clsMDI. It must run before
    ''' anything queries through them, which is why the Load handler calls it first.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY

            .Translate = MDI.TRANSLATE_DATASET

            Me.dteBillDate.CustomFormat = MDI.FORMAT_DATE
            Me.dtePaymentDate.CustomFormat = MDI.FORMAT_DATE
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

    End Sub

    ''' <summary>
    ''' Sets search criteria for every combo and both grids. The receive, purchase and bill combos
    ''' and both grids are limited to the organization and to the start and end dates that clsNebula
    ''' returns for MDI.DATA_PERIOD.
    ''' </summary>
    Private Sub sbrApplyConfig()

        ' The deposit button is shown only when the config key FinanceTool2Lic is true, and it is
        ' clickable only with RIGHT_FINANCE_TOOL of 3 or more; sbrDataGuard later re-evaluates
        ' Enabled but not Visible.
        If CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) = True Then
            btnDeductFromDeposit.Visible = True
            If mdiBusinessSuite2.RIGHT_FINANCE_TOOL >= 3 Then
                btnDeductFromDeposit.Enabled = True
            Else
                btnDeductFromDeposit.Enabled = False
            End If
        Else
            btnDeductFromDeposit.Visible = False
        End If

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        ' FindByDone starts at No; chkShowBillPaymentDone_CheckedChanged switches it to Yes and
        ' reloads.
        With fcbSupplierWithReceiveUnPaid
            .DisplayField = FieldComboBox.eField.SupplierWithReceiveUnPaid
            .FindByDone = FieldComboBox.eBoolean.No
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
            .ViewOrReceiveInstIDZero = True
        End With

        With fcbPurchaseNoToBill
            .DisplayField = FieldComboBox.eField.PurchaseNoToBill
            .FindByBillOrgID = MDI.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.PurchaseNoToBill
            .LoadDataSet()
            .ViewOrPurchaseInstIDZero = True
        End With

        With fcbBillNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindByBill = FieldComboBox.eBoolean.Yes
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
        End With

        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        ' grdMaterialReceive only receives filters here; it is loaded later by
        ' batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo, which adds the
        ' supplier and payment filters.
        With grdMaterialReceive
            .ShowColumn = MaterialReceiveGrid.eGridStyle.SupplierBill_Auto
            .FindByBillOrgID = MDI.ORGANIZATION_ID
            .FindByDiscrepancyInstID = -2
            .FindByBillDone = MaterialReceiveGrid.eBoolean.No
            .FindByReadyToBill = MaterialReceiveGrid.eBoolean.Yes
            .FindFromReceiveDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillReceiveDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .ShowColumn = MaterialReceiveGrid.eGridStyle.SupplierBill_Auto
        End With

        ' grdSupplierBill is likewise only configured here and is loaded by
        ' batReload_grdSupplierBill_ViewReceivePurchaseNo, which adds the bill-instruction filter.
        With grdSupplierBill
            .ShowColumn = SupplierBillGrid.eGridStyle.SupplierBill_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromBillDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillBillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .ShowColumn = SupplierBillGrid.eGridStyle.SupplierBill_Auto
        End With

    End Sub

    ''' <summary>
    ''' Walks the top-level controls and hands each one to sbrScanControl; it is called only when
    ''' SHOW_TOOL_TIP is on.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets a translated tooltip from the help text stored for this form and control name. It then
    ''' recurses into the children of controls whose type is listed in clsMDI.ContainerType, so
    ''' nested controls get tips too.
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
    ''' Restores last-saved control values from PARAMETER_HASHTABLE. bReset is raised during the
    ''' restore, so handlers guarded by it treat the restored values as not being user edits.
    ''' </summary>
    Private Sub sbrApplyParameter()

        bReset = True
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)
        bReset = False

    End Sub

    ''' <summary>
    ''' Stores only the chkLockPayment state, keyed by organization, form and control name, and then
    ''' passes the table and PARAMETER_PATH to 存散列表至二元檔. It runs after a bill is created or updated.
    ''' </summary>
    Private Sub sbrSaveParameter()

        With clsNebula
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, chkLockPayment.Name, ""), CStr(chkLockPayment.Checked))

            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With

    End Sub

#End Region

#Region " Object "
    ''' <summary>
    ''' Startup order matters. Settings come first, then filters and translation, then the -1
    ''' supplier views and the first grid loads. Only after that is bNotInitialize raised, so that
    ''' copying the first rows and restoring parameters run with the guarded handlers live. The
    ''' change flags are cleared near the end so the window opens with nothing to save.
    ''' </summary>
    Private Sub frmSupplierBillLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            Call sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        ' -1 is the value this form uses whenever no supplier is selected; the supplier handler
        ' maps a selected value of 0 to it.
        fcbReceiveNoToBill.ViewBySupplierID = -1
        fcbBillNo.ViewBySupplierID = -1
        fcbPurchaseNoToBill.ViewBySupplierID = -1

        Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
        Call batReload_grdSupplierBill_ViewReceivePurchaseNo()

        ' From here on, handlers guarded by bNotInitialize respond, and the sbrToText_* calls
        ' below run with it True.
        bNotInitialize = True
        Call sbrToText_SupplierBill()
        Call sbrToText_MaterialReceive()

        With clsEagle
            ' Reads payment mode 0 to seed iPaymentTerm before any mode is chosen.
            .讀付款(0)
            iPaymentTerm = .piPaymentTerm
        End With

        Call sbrApplyParameter()

        bInstructionChanged = False
        bItemChanged = False

        Call sbrDataGuard()
        Call sbrVariable()

        fcbSupplierWithReceiveUnPaid.Focus()

    End Sub

    ''' <summary>
    ''' Has three cases. If an open bill has no items, the prompt offers Yes (delete the instruction
    ''' and close), No (close and keep it) or Cancel (stay open). Otherwise, unsaved header or note
    ''' edits ask for confirmation. Otherwise the form simply closes. Every path that lets the form
    ''' close removes Me.Name from FORM_OPEN_ARRAYLIST; a cancelled close leaves it registered.
    ''' </summary>
    Private Sub frmSupplierBill_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        With clsEagle
            If iBillInstID > 0 And grdSupplierBill.RowCount = 0 Then

                mbrYesNoCancel = MsgBox(.譯句子("Bill No '") & fcbBillNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Me.Text))

                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes

                        .除供應商帳單指示(iBillInstID, EagleClass.ePOP.ALL)
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

                    Case MsgBoxResult.No

                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

                    Case Else

                        e.Cancel = True

                End Select

            ElseIf bInstructionChanged = True Or bItemChanged = True Then

                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))

                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If

            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Copies the new current row only once the grid has finished loading (NotLoadDataSet) and
    ''' after startup. It sets bCellChange so the matching MouseUp skips a second copy.
    ''' </summary>
    Private Sub grdMaterialReceive_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialReceive.CurrentCellChanged
        If grdMaterialReceive.NotLoadDataSet = True And bNotInitialize = True Then
            bCellChange = True
            Call sbrToText_MaterialReceive()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Covers clicks that do not move the current cell, such as clicking the same row again:
    ''' bCellChange is then False and the row is copied here. The flag is cleared either way, ready
    ''' for the next click.
    ''' </summary>
    Private Sub grdMaterialReceive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialReceive.MouseUp
        If bCellChange = False Then
            Call sbrToText_MaterialReceive()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Same pattern as grdMaterialReceive, but the row is copied only when rows are visible, so an
    ''' empty filtered bill view does not overwrite fields copied from grdMaterialReceive.
    ''' </summary>
    Private Sub grdSupplierBill_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSupplierBill.CurrentCellChanged
        If grdSupplierBill.NotLoadDataSet = True And bNotInitialize = True Then
            bCellChange = True
            If grdSupplierBill.VisibleRowCount > 0 Then
                Call sbrToText_SupplierBill()
            End If
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub grdSupplierBill_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSupplierBill.MouseUp
        If bCellChange = False Then
            If grdSupplierBill.VisibleRowCount > 0 Then
                Call sbrToText_SupplierBill()
            End If
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clearing bCellChange when leaving either grid stops a stale flag from making the next
    ''' MouseUp skip its refresh.
    ''' </summary>
    Private Sub grdMaterialReceiveBill_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSupplierBill.Leave, grdMaterialReceive.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Choosing a field filters the supplier combo by that field ID and moves it back to its first
    ''' entry, so a supplier from the previous field cannot stay selected.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If fcbFieldWithSupplier.NotSystemChange = True And bNotInitialize = True Then

            With fcbSupplierWithReceiveUnPaid
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If

                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then
                    .SelectedValue = 0
                End If

            End With

            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' The supplier combo is enabled only while no bill is open (see sbrDataGuard), so this handler
    ''' only rebuilds supplier-dependent state. A value of 0 puts the three number combos on the -1
    ''' view and clears the currency. Any other value filters the combos by that supplier and looks
    ''' up its currency through the SUPPLIER and CURRENCY tables.
    ''' </summary>
    Private Sub fcbSupplierWithReceive_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithReceiveUnPaid.SelectedIndexChanged
        If fcbSupplierWithReceiveUnPaid.NotSystemChange = True And bNotInitialize = True Then
            With fcbSupplierWithReceiveUnPaid

                If CInt(.SelectedValue) = 0 Then
                    iSupplierCurID = 0
                    fcbReceiveNoToBill.ViewBySupplierID = -1
                    fcbPurchaseNoToBill.ViewBySupplierID = -1
                    fcbBillNo.ViewBySupplierID = -1
                    ' Writing dtePaymentDate can set bInstructionChanged through
                    ' Instruction_Changed; the flag is cleared again further down.
                    dtePaymentDate.Value = Today
                    pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
                Else
                    fcbReceiveNoToBill.ViewBySupplierID = .SelectedValue
                    fcbPurchaseNoToBill.ViewBySupplierID = .SelectedValue
                    fcbBillNo.ViewBySupplierID = .SelectedValue
                    iSupplierCurID = clsEagle.取證_依證(EagleClass.eTable.SUPPLIER, .SelectedValue, 0, EagleClass.eGetInteger.CURRENCY_ID)
                    pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iSupplierCurID, EagleClass.eGetString.CURRENCY_NAME)
                End If

            End With

            ' Clearing the three number selections before the reload means that batReloadView_...
            ' reads back 0 for ViewByReceiveInstID and ViewByPurchaseInstID, so the grid shows
            ' every receive for the supplier.
            fcbReceiveNoToBill.SelectedValue = 0
            fcbPurchaseNoToBill.SelectedValue = 0
            fcbBillNo.SelectedValue = 0

            Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
            Call sbrToText_MaterialReceive()

            bInstructionChanged = False
            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Narrows both grids to the chosen receive instruction. The purchase combo is zeroed first,
    ''' and bReceiveNoSelect is raised so that the purchase handler, which tests it, does not run
    ''' and replace this view; mSurcharge is reset as well.
    ''' </summary>
    Private Sub fcbReceiveNoToBill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbReceiveNoToBill.SelectedIndexChanged
        If fcbReceiveNoToBill.NotSystemChange = True And bNotInitialize = True And bPurchaseNoSelect = False Then
            bReceiveNoSelect = True

            fcbPurchaseNoToBill.SelectedValue = 0

            mSurcharge = 0

            With grdMaterialReceive
                .ViewByReceiveInstID = fcbReceiveNoToBill.SelectedValue
                .ViewByPurchaseInstID = 0
            End With
            Call sbrToText_MaterialReceive()

            ' The bill grid is copied after the material grid, so iBillID and iReceiveID end up
            ' taken from the bill side.
            With grdSupplierBill
                .ViewByReceiveInstID = fcbReceiveNoToBill.SelectedValue
                .ViewByPurchaseInstID = 0
            End With
            Call sbrToText_SupplierBill()

            bReceiveNoSelect = False

            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the receive-number handler: it narrows both grids to the chosen purchase
    ''' instruction while bPurchaseNoSelect blocks the receive handler.
    ''' </summary>
    Private Sub fcbPurchaseNoToBill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPurchaseNoToBill.SelectedIndexChanged
        If fcbPurchaseNoToBill.NotSystemChange = True And bNotInitialize = True And bReceiveNoSelect = False Then
            bPurchaseNoSelect = True

            fcbReceiveNoToBill.SelectedValue = 0

            With clsEagle
            End With

            With grdMaterialReceive
                .ViewByReceiveInstID = 0
                .ViewByPurchaseInstID = fcbPurchaseNoToBill.SelectedValue
            End With
            Call sbrToText_MaterialReceive()

            With grdSupplierBill
                .ViewByReceiveInstID = 0
                .ViewByPurchaseInstID = fcbPurchaseNoToBill.SelectedValue
            End With
            Call sbrToText_SupplierBill()

            bPurchaseNoSelect = False

            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen bill instruction through 讀供應商帳單指示 and copies its header into the controls
    ''' while bReadInstruction is raised. The stored dates are therefore kept as they are instead of
    ''' being recomputed from the payment term.
    ''' </summary>
    Private Sub fcbBillNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbBillNo.SelectedIndexChanged
        If fcbBillNo.NotSystemChange = True And bNotInitialize = True Then
            With clsEagle
                iBillInstID = fcbBillNo.SelectedValue
                .讀供應商帳單指示(iBillInstID)

                bReadInstruction = True
                ' With no bill selected, the payment mode is reset to 0 rather than taken from the
                ' read.
                If iBillInstID <= 0 Then
                    fcbPaymentMode.SelectedValue = 0
                Else
                    fcbPaymentMode.SelectedValue = .piPaymentID
                End If
                dteBillDate.Value = .pyBillDate
                dtePaymentDate.Value = .pyPaymentDate
                numBillInstAmount.Text = Format(.pmBillInstAmount, MDI.FORMAT_CURRENCY)
                numBillInstPaid.Text = Format(.pmBillInstPaid, MDI.FORMAT_CURRENCY)

                ' Reads the term of the mode just shown, so later bill-date edits move the payment
                ' date by the correct number of days.
                With clsEagle
                    .讀付款(fcbPaymentMode.SelectedValue)
                    iPaymentTerm = .piPaymentTerm
                End With

                bReadInstruction = False

                ' The deposit is computed with iSupplierCurID, which was set when the supplier was
                ' chosen.
                numTotalDeposit.Text = Format(.算供應商帳單指示_指示貨幣_總攤付(iBillInstID, iSupplierCurID), MDI.FORMAT_CURRENCY)

            End With

            ' The material grid is reloaded because its payment filter depends on iBillInstID,
            ' which has just changed. The bill grid then loads this instruction's items and is
            ' copied only when it has rows.
            Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
            Call sbrToText_MaterialReceive()

            Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
            If grdSupplierBill.VisibleRowCount > 0 Then
                Call sbrToText_SupplierBill()
            End If

            bInstructionChanged = False
            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub

    Private Sub fcbBillNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbBillNo.KeyUp

        If Trim(fcbBillNo.Text).Length > 2 And CInt(fcbSupplierWithReceiveUnPaid.SelectedValue) > 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the payment date as the bill date plus the mode's term: a 30-day term puts it 30
    ''' days after the bill date, and a 0-day term puts it on the bill date. When reached from
    ''' sbrToText_MaterialReceive (bToTextSub True), the grid reload is skipped; otherwise it would
    ''' re-enter sbrToText_MaterialReceive.
    ''' </summary>
    Private Sub fcbPaymentMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPaymentMode.SelectedIndexChanged
        If bNotInitialize = True And bReset = False And bReadInstruction = False Then
            With clsEagle
                .讀付款(fcbPaymentMode.SelectedValue)
                iPaymentTerm = .piPaymentTerm
            End With

            dtePaymentDate.Value = DateAdd(DateInterval.Day, iPaymentTerm, dteBillDate.Value.Date)

            If bToTextSub = False Then

                ' The reload matters when chkLockPayment is on and a bill is open, because the
                ' material grid is then filtered by this payment mode.
                Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                Call sbrToText_MaterialReceive()

                Call sbrDataGuard()
                Call sbrVariable()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the tutorial topic through Process.Start on the built address. If that throws, the
    ''' same address is shown in a message so it can be opened by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=151#Supplier_Bill")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=151#Supplier_Bill' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the Done filter of the supplier and bill combos together and reloads both.
    ''' Afterwards the supplier combo re-applies the field filter, and the bill combo re-applies the
    ''' supplier view, with 0 mapped to -1.
    ''' </summary>
    Private Sub chkShowBillPaymentDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowBillPaymentDone.CheckedChanged
        If bNotInitialize = True Then

            With fcbSupplierWithReceiveUnPaid
                .DisplayField = FieldComboBox.eField.SupplierWithReceiveUnPaid
                .FindByDone = FieldComboBox.eBoolean.No

                If chkShowBillPaymentDone.Checked = True Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.SupplierWithReceiveUnPaid
                .LoadDataSet()

                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then
                    .SelectedValue = 0
                End If

            End With

            With fcbBillNo
                .DisplayField = FieldComboBox.eField.BillDebitNo

                If chkShowBillPaymentDone.Checked = True Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.BillDebitNo
                .LoadDataSet()

                If CInt(fcbSupplierWithReceiveUnPaid.SelectedValue) = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
                End If

                If bKeyUpEvent = False Then
                    .SelectedValue = 0
                End If

            End With

        End If
    End Sub

    ''' <summary>
    ''' Locking changes the material grid's payment filter only while a bill is open (see
    ''' batReloadView_...), so toggling it reloads the grid and copies the current row again.
    ''' </summary>
    Private Sub chkLockPayment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLockPayment.CheckedChanged
        If bNotInitialize = True Then

            Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
            Call sbrToText_MaterialReceive()

            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Keeps the payment date equal to the bill date plus iPaymentTerm days when the user edits the
    ''' bill date; for example, moving the bill date 3 days later also moves the payment date 3 days
    ''' later. It is suppressed during reset, row copy and bill reading, so loaded dates stay as
    ''' stored.
    ''' </summary>
    Private Sub dteBillDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteBillDate.ValueChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False And bReadInstruction = False Then

            dtePaymentDate.Value = DateAdd(DateInterval.Day, iPaymentTerm, dteBillDate.Value.Date)

            bInstructionChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Any user edit of the remark or the payment date marks the header as unsaved, which the close
    ''' prompt checks.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillRemark.TextChanged, dtePaymentDate.ValueChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False And bReadInstruction = False Then
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Note edits count only while a bill is open; each sbrToText_* call and each item add or
    ''' delete clears bItemChanged again.
    ''' </summary>
    Private Sub txtBillNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillNote.TextChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False And iBillInstID > 0 Then
            bItemChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Opens frmChangeLabel for this form. When it returns new text, the text is applied to the
    ''' affected control and clsEagle's translation set is refreshed. In reverse mode, both grids'
    ''' ShowColumn is reassigned and every control is translated again so captions are rebuilt.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim feCL As New frmChangeLabel
        With feCL
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse = True Then
                    grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.SupplierBill_Auto
                    grdSupplierBill.ShowColumn = SupplierBillGrid.eGridStyle.SupplierBill_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills frmHelp from the help stored under this form's name. The name panel prefers the
    ''' current bill item's material and falls back to the receive grid's. The payment-status panel
    ''' is filled only when the bill grid has rows, using 查已開始 with PAYMENT on the selected bill.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim feHelp As New frmHelp
        With feHelp
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                If grdSupplierBill.psMaterialNameNo = "" Then
                    .Text = grdMaterialReceive.psMaterialNameNo
                Else
                    .Text = grdSupplierBill.psMaterialNameNo
                End If
            End With
            If grdSupplierBill.RowCount > 0 Then
                With .pnlStatus1
                    If clsEagle.查已開始(EagleClass.eTable.SUPPLIERBILLINSTRUCTION, fcbBillNo.SelectedValue, EagleClass.eStarted.PAYMENT) = True Then
                        .Text = clsEagle.譯句子("Payment started")
                    Else
                        .Text = clsEagle.譯句子("Not yet pay")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if start")
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region " Function "
    ''' <summary>
    ''' Returns the form to its no-bill state: IDs and term are zeroed, dates go to today, totals to
    ''' a formatted zero, and the supplier and bill combos are reloaded and reset. The number combos
    ''' go back to the -1 view, both grids are reloaded (the bill grid with -1, since iBillInstID is
    ''' now 0), and the current rows are copied. bReset is held for the whole sequence, so the
    ''' change events it raises neither mark edits nor run sbrDataGuard; callers run sbrDataGuard
    ''' afterwards.
    ''' </summary>
    Private Sub batReset()

        bReset = True
        iReceiveID = 0
        iReceiveInstID = 0
        iBillID = 0
        iBillInstID = 0
        iSupplierCurID = 0
        iPaymentTerm = 0
        With dteBillDate
            ' Today is used unless it is not later than the picker's MinDate, in which case
            ' MinDate is used; a DateTimePicker rejects values below MinDate.
            If Today > .MinDate Then
                .Value = Today
            Else
                .Value = .MinDate
            End If
        End With
        With dtePaymentDate
            If Today > .MinDate Then
                .Value = Today
            Else
                .Value = .MinDate
            End If
        End With
        numBillInstAmount.Text = Format(0, MDI.FORMAT_CURRENCY)
        numBillInstPaid.Text = Format(0, MDI.FORMAT_CURRENCY)
        numTotalDeposit.Text = Format(0, MDI.FORMAT_CURRENCY)
        txtBillRemark.ResetText()

        With fcbSupplierWithReceiveUnPaid
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            .ResetBox()
        End With

        With fcbReceiveNoToBill
            .ViewBySupplierID = -1
        End With
        With fcbPurchaseNoToBill
            .ViewBySupplierID = -1
            mSurcharge = 0
        End With
        With fcbBillNo
            .LoadDataSet()
            .ViewBySupplierID = -1
            .ResetBox()
        End With
        fcbPaymentMode.SelectedValue = 0

        Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
        Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
        Call sbrToText_SupplierBill()
        Call sbrToText_MaterialReceive()

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        bReceiveNoSelect = False
        bPurchaseNoSelect = False
        bInstructionChanged = False
        bItemChanged = False
        bReset = False

    End Sub

    ''' <summary>
    ''' Reloads the receive combo, re-applies the supplier view (0 becomes -1) and clears the
    ''' selection; it is used after bill items are removed in bulk.
    ''' </summary>
    Private Sub batReload_fcbReceiveNoToBill_ViewSupplier()

        With fcbReceiveNoToBill
            .LoadDataSet()
            If CInt(fcbSupplierWithReceiveUnPaid.SelectedValue) = 0 Then
                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
            End If
            .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' Purchase-combo counterpart of batReload_fcbReceiveNoToBill_ViewSupplier.
    ''' </summary>
    Private Sub batReload_fcbPurchaseNoToBill_ViewSupplier()

        With fcbPurchaseNoToBill
            .LoadDataSet()
            If CInt(fcbSupplierWithReceiveUnPaid.SelectedValue) = 0 Then
                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
            End If
            .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' Central reload of grdMaterialReceive. Supplier 0 maps to -1. The payment filter is the
    ''' selected mode only when chkLockPayment is on and a bill is open; otherwise it is -2. After
    ''' loading, the view is narrowed to the currently selected receive and purchase numbers, so a
    ''' caller that wants every row must zero those combos first, as the supplier handler does.
    ''' </summary>
    Private Sub batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()

        With grdMaterialReceive
            If CInt(fcbSupplierWithReceiveUnPaid.SelectedValue) = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
            End If
            If chkLockPayment.Checked = True And iBillInstID > 0 Then
                .FindByPaymentID = fcbPaymentMode.SelectedValue
            Else
                .FindByPaymentID = -2
            End If
            Call .LoadMaterialReceive()
            .ViewByReceiveInstID = fcbReceiveNoToBill.SelectedValue
            .ViewByPurchaseInstID = fcbPurchaseNoToBill.SelectedValue
        End With

    End Sub

    ''' <summary>
    ''' Loads the items of the open bill; with no bill (iBillInstID 0 or less) the filter is -1. The
    ''' receive/purchase view is re-applied in the same way as for the material grid.
    ''' </summary>
    Private Sub batReload_grdSupplierBill_ViewReceivePurchaseNo()

        With grdSupplierBill
            If iBillInstID <= 0 Then
                .FindByBillInstID = -1
            Else
                .FindByBillInstID = iBillInstID
            End If
            Call .LoadSupplierBill()
            .ViewByReceiveInstID = fcbReceiveNoToBill.SelectedValue
            .ViewByPurchaseInstID = fcbPurchaseNoToBill.SelectedValue
        End With

    End Sub

    ''' <summary>
    ''' Recomputes the bill total through fxSupplierBillInstGrandTotal and formats it into
    ''' numBillInstAmount. That formatted text is passed to 更供應商帳單指示總額_驗已付款 for storage, and
    ''' numTotalDeposit is then refreshed. It runs after each successful item add or delete, so the
    ''' header, the stored total and the items agree.
    ''' </summary>
    Private Sub batCalculateUpdate_BillInstAmount_TotalDeposit()
        With clsEagle
            numBillInstAmount.Text = Format(fxSupplierBillInstGrandTotal(), MDI.FORMAT_CURRENCY)

            .更供應商帳單指示總額_驗已付款(iBillInstID, numBillInstAmount.Text, EagleClass.ePOP.ALL)

            numTotalDeposit.Text = Format(.算供應商帳單指示_指示貨幣_總攤付(iBillInstID, iSupplierCurID), MDI.FORMAT_CURRENCY)
        End With
    End Sub

    ''' <summary>
    ''' Starts a fresh bill. An open bill with no items gets the same Yes/No/Cancel prompt as
    ''' closing: Yes deletes the empty instruction, No keeps it, and Cancel stays on the current
    ''' bill. After that, batReset clears the state, saved parameters are restored and the buttons
    ''' are guarded.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim bNextAllow As Boolean = True
        With clsEagle
            If iBillInstID > 0 And grdSupplierBill.RowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Bill No '") & fcbBillNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Supplier Bill"))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除供應商帳單指示(iBillInstID, EagleClass.ePOP.ALL)
                    Case MsgBoxResult.No
                    Case Else
                        bNextAllow = False
                End Select
            End If
        End With
        If bNextAllow = True Then
            Call batReset()
            Call sbrApplyParameter()
            Call sbrDataGuard()
            Call sbrVariable()

            fcbSupplierWithReceiveUnPaid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reads the supplier to get its company and currency, then opens frmSupplierBillInstalment on
    ''' the open bill with this bill's figures. The balance is amount minus paid; for example, 1000
    ''' billed and 250 paid shows 750. When the dialog closes, its paid amount is copied back into
    ''' numBillInstPaid.
    ''' </summary>
    Private Sub btnDeductFromDeposit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeductFromDeposit.Click
        clsEagle.讀供應商(fcbSupplierWithReceiveUnPaid.SelectedValue)

        Dim feSBD As New frmSupplierBillInstalment()
        With feSBD
            .Icon = Icon
            .riBillInstID = iBillInstID
            .riCompanyID = clsEagle.piCompanyID
            .riInstCurrencyID = clsEagle.piCurrencyID

            .numBillInstAmount.Text = numBillInstAmount.Text
            .numBillInstPaid.Text = numBillInstPaid.Text
            .numBillInstBalance.Text = Format(Decimal.Subtract(numBillInstAmount.Text, numBillInstPaid.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
            .chkShowBillPaymentDone.Checked = chkShowBillPaymentDone.Checked
            .dteTransactDate.MinDate = dteBillDate.Value.Date     'Not Rollback
            .dteTransactDate.Value = dteBillDate.Value.Date
            .fcbBillNo.Enabled = False
            .chkShowBillPaymentDone.Enabled = False
            Call .ShowDialog()
            numBillInstPaid.Text = .numBillInstPaid.Text
            .Dispose()
        End With

        Call sbrDataGuard()
        Call sbrVariable()

        btnNext.Focus()

    End Sub

    ''' <summary>
    ''' Creates the bill instruction from the header. With a blank number, automatic numbers made of
    ''' "b" plus 編自動日期碼(bill date, n) are tried for n = 0, 1, 2 and so on, until pbExist comes back
    ''' False or 300 attempts have been made; if the n=0 number exists, the next try uses n=1. The
    ''' automatic attempts pass ePOP.NONE, while a typed number is tried once with ePOP.ALL.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With clsEagle
            If Trim(fcbBillNo.Text) = "" Then
                iSecondAdd = 0
                Do
                    sBillNo = "b" & clsNebula.編自動日期碼(dteBillDate.Value, iSecondAdd)
                    iSecondAdd = iSecondAdd + 1
                    ' The combo text follows each candidate, so the number shown is the last one
                    ' tried.
                    fcbBillNo.Text = sBillNo
                    .新供應商帳單指示(fcbSupplierWithReceiveUnPaid.SelectedValue, fcbPaymentMode.SelectedValue, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, sBillNo, dteBillDate.Value.Date, dtePaymentDate.Value.Date, txtBillRemark.Text, EagleClass.ePOP.NONE)
                Loop Until .pbExist = False Or iSecondAdd = 300

                If .pbExist = True Then
                    MsgBox(.譯句子("Error when attempt to create Supplier Bill No"))
                End If
            Else
                .新供應商帳單指示(fcbSupplierWithReceiveUnPaid.SelectedValue, fcbPaymentMode.SelectedValue, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, fcbBillNo.Text, dteBillDate.Value.Date, dtePaymentDate.Value.Date, txtBillRemark.Text, EagleClass.ePOP.ALL)
            End If
            If .pbSuccess = True Then
                iBillInstID = clsEagle.piBillInstID
                ' If the Done filter was checked, unchecking it runs its handler, which reloads
                ' the combos with FindByDone No before the new bill is selected.
                chkShowBillPaymentDone.Checked = False
                With fcbBillNo
                    ' bReset is raised so that events from the reload and selection do not run
                    ' sbrDataGuard or flag edits; the guard is run explicitly below.
                    bReset = True
                    .LoadDataSet()
                    .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
                    .SelectedValue = iBillInstID
                    bReset = False
                End With

                Call sbrSaveParameter()

                bInstructionChanged = False
                Call sbrDataGuard()
                Call sbrVariable()
                grdMaterialReceive.Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Saves header changes only if the bill date is on or before both the earliest payment date
    ''' recorded for the bill (from 取供應商帳單指示_最早付款日) and the payment date. On success, the bill combo
    ''' is reloaded with this bill reselected and the totals are recomputed. When the bill has no
    ''' visible items, the material grid is reloaded, since its payment filter can depend on the
    ''' mode just saved.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim yEarliestPayDate As Date
        With clsEagle
            If Trim(fcbBillNo.Text) <> "" Then

                yEarliestPayDate = .取供應商帳單指示_最早付款日(iBillInstID)
                If dteBillDate.Value.Date <= yEarliestPayDate And dteBillDate.Value.Date <= dtePaymentDate.Value.Date Then
                    .更供應商帳單指示(iBillInstID, fcbSupplierWithReceiveUnPaid.SelectedValue, fcbPaymentMode.SelectedValue, MDI.EMPLOYEE_ID, fcbBillNo.Text, dteBillDate.Value.Date, dtePaymentDate.Value.Date, txtBillRemark.Text, EagleClass.ePOP.ALL)
                    If .pbSuccess = True Then

                        With fcbBillNo
                            bReset = True
                            .LoadDataSet()
                            .ViewBySupplierID = fcbSupplierWithReceiveUnPaid.SelectedValue
                            .SelectedValue = iBillInstID
                            bReset = False
                        End With
                        Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                        If grdSupplierBill.VisibleRowCount = 0 Then
                            Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                            Call sbrToText_MaterialReceive()
                        End If
                        Call sbrSaveParameter()

                        bInstructionChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                        grdMaterialReceive.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Bill Date ") & Format(dteBillDate.Value.Date, MDI.FORMAT_DATE) & .譯句子(" MUST earlier than Bill Payment Date or date of use deposit " & Format(yEarliestPayDate, MDI.FORMAT_DATE)), , .譯句子("Update Supplier Bill"))
                    ' When only the earliest-payment rule failed (the bill date is still not after
                    ' the payment date), the bill date is pulled back to that earliest date; a
                    ' bill date 5 days after it moves 5 days earlier. The write runs
                    ' dteBillDate_ValueChanged, which also moves the payment date by the term.
                    If dteBillDate.Value.Date <= dtePaymentDate.Value.Date Then
                        dteBillDate.Value = yEarliestPayDate
                    End If
                End If
            Else
                MsgBox(.譯句子("Supplier Bill No NUST NOT blank."), , .譯句子("Update Supplier Bill"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' After confirmation, the open bill's items are deleted in one call and the totals recomputed.
    ''' Then combos and grids are reloaded, and the instruction is removed and the form reset when
    ''' no items remain.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        With clsEagle
            If .查已開始(EagleClass.eTable.SUPPLIERBILLINSTRUCTION, fcbBillNo.SelectedValue, EagleClass.eStarted.PAYMENT) = False Then         'can't edit/del if had pay
                mbrOkCancel = MsgBox(.譯句子("Bill No '") & fcbBillNo.Text & .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Supplier Bill"))
                If mbrOkCancel = MsgBoxResult.Ok Then

                    If grdSupplierBill.VisibleRowCount > 0 Then
                        .刪去供應商帳單_依供應商帳單指示_標材料接收_已帳單及處理_驗材料接收指示_已帳單(iBillInstID, EagleClass.ePOP.ALL)

                        If .pbSuccess = True Then
                            Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                        End If
                    End If
                    Call batReload_fcbReceiveNoToBill_ViewSupplier()
                    Call batReload_fcbPurchaseNoToBill_ViewSupplier()
                    Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                    Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                    Call sbrToText_MaterialReceive()

                    ' Checked after the reload, so an instruction left with no visible items,
                    ' including one that never had any, is removed entirely; otherwise the
                    ' remaining current item is copied.
                    If grdSupplierBill.VisibleRowCount <= 0 Then
                        .除供應商帳單指示(iBillInstID, EagleClass.ePOP.ALL)
                        If .pbSuccess = True Then
                            fcbBillNo.LoadDataSet()
                            Call batReset()
                        End If
                    Else
                        Call sbrToText_SupplierBill()
                    End If
                    bItemChanged = False
                    Call sbrDataGuard()
                    Call sbrVariable()

                    fcbSupplierWithReceiveUnPaid.Focus()
                End If
            Else
                MsgBox(.譯句子("Bill No '") & fcbBillNo.Text & .譯句子("' had start payment, Remove is not allow."), , .譯句子("Remove Supplier Bill"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Adds the current receive line (iReceiveID) to the open bill, with the discount and note from
    ''' the text boxes. On success, the receive instruction goes to 驗材料接收指示_已帳單, totals are
    ''' recomputed and both grids reloaded. The material row is copied last, so the shared fields
    ''' end on the material side with iBillID at 0.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            .增供應商帳單_標材料接收_已帳單及處理(iBillInstID, iReceiveID, numBillDiscountSum.Text, txtBillNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess = True Then
                .驗材料接收指示_已帳單(iReceiveInstID, EagleClass.ePOP.ALL)
                Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                With grdSupplierBill
                End With
                Call sbrToText_SupplierBill()
                Call sbrToText_MaterialReceive()

                bItemChanged = False
                Call sbrDataGuard()
                grdMaterialReceive.Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Adds the selected receive number to the open bill in one call, but only if its ID appears in
    ''' grdMaterialReceive's data table; otherwise it reports the number as missing. The bill grid
    ''' is copied last here, so iBillID comes from the bill side.
    ''' </summary>
    Private Sub btnAddByReceive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddByReceive.Click
        With clsEagle
            If fxReceiveInstIDIn_grdMaterialReceive() = True Then          'check either exist (already paid or unpaid)
                .增加供應商帳單_依材料接收指示_標材料接收_已帳單及處理(iBillInstID, fcbReceiveNoToBill.SelectedValue, "", EagleClass.ePOP.ALL)
                If .pbSuccess = True Then
                    .驗材料接收指示_已帳單(fcbReceiveNoToBill.SelectedValue, EagleClass.ePOP.ALL)
                    Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                    Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                    Call sbrToText_MaterialReceive()
                    Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                    With grdSupplierBill
                    End With
                    Call sbrToText_SupplierBill()
                    bItemChanged = False
                    Call sbrDataGuard()
                End If
            Else
                MsgBox(.譯句子("Supplier DO No '") & fcbReceiveNoToBill.Text & .譯句子("' not exist."), , .譯句子("Add Bill Item By Supplier DO"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Purchase counterpart of btnAddByReceive: it checks that the purchase ID appears in
    ''' grdMaterialReceive's data, and on success 驗材料接收指示_已帳單_依採購訂單指示 is called with only the
    ''' purchase ID.
    ''' </summary>
    Private Sub btnAddByPurchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddByPurchase.Click
        With clsEagle

            If fxPurchaseInstIDIn_grdMaterialReceive() = True Then
                .增加供應商帳單_依採購訂單指示_標材料接收_已帳單及處理(iBillInstID, fcbPurchaseNoToBill.SelectedValue, "", EagleClass.ePOP.ALL)          'Just Selected item are processing, item is not fully yet
                If .pbSuccess = True Then
                    .驗材料接收指示_已帳單_依採購訂單指示(fcbPurchaseNoToBill.SelectedValue)
                    Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                    Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                    Call sbrToText_MaterialReceive()
                    Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                    With grdSupplierBill
                    End With
                    Call sbrToText_SupplierBill()
                    bItemChanged = False
                    Call sbrDataGuard()
                End If
            Else
                MsgBox(.譯句子("Purchase Order No '") & fcbPurchaseNoToBill.Text & .譯句子("' not exist."), , .譯句子("Add Bill Item By Purchase Order"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes the current bill item (iBillID) after a confirmation naming its material, then runs
    ''' the same receive check, total recalculation and reloads as btnAdd. sbrDataGuard enables it
    ''' only when iBillID is above 0.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            mbrOkCancel = MsgBox("'" & grdSupplierBill.psMaterialNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Bill Item"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪供應商帳單_標材料接收_已帳單及處理(iBillID, EagleClass.ePOP.ALL)          'Just Selected item are processing, item is not fully yet
                If .pbSuccess = True Then
                    .驗材料接收指示_已帳單(iReceiveInstID, EagleClass.ePOP.ALL)
                    Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                    Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                    Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                    Call sbrToText_SupplierBill()
                    Call sbrToText_MaterialReceive()
                    bItemChanged = False
                    Call sbrDataGuard()
                    grdMaterialReceive.Focus()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Removes the selected receive's items from the open bill. Two checks come first: the receive
    ''' must appear in grdSupplierBill's data, and the INST_PAID value returned by 取數值_依證 for that
    ''' receive ID must be exactly 0, so any payment blocks the deletion.
    ''' </summary>
    Private Sub btnDeleteByReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteByReceive.Click
        With clsEagle

            If fxReceiveInstIDIn_grdSupplierBill() = True Then          'check either exist (already paid or unpaid)
                If .取數值_依證(EagleClass.eTable.SUPPLIERBILLINSTRUCTION, EagleClass.eGetDecimal.INST_PAID, EagleClass.eByInteger.RECEIVE_INST_ID, fcbReceiveNoToBill.SelectedValue) = 0 Then
                    mbrOkCancel = MsgBox(.譯句子("Supplier DO No '") & fcbReceiveNoToBill.Text & "' will be deleted from '" & fcbBillNo.Text & "' permanently!", MsgBoxStyle.OkCancel, .譯句子("Delete Bill Item By Supplier DO"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪去供應商帳單_依材料接收指示_標材料接收_已帳單及處理(iBillInstID, fcbReceiveNoToBill.SelectedValue, EagleClass.ePOP.ALL)
                        If .pbSuccess = True Then
                            .驗材料接收指示_已帳單(fcbReceiveNoToBill.SelectedValue, EagleClass.ePOP.ALL)
                            Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                            Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                            Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                            Call sbrToText_SupplierBill()
                            Call sbrToText_MaterialReceive()
                            bItemChanged = False
                            Call sbrDataGuard()
                            grdMaterialReceive.Focus()
                        End If
                    End If
                Else
                    MsgBox(.譯句子("Supplier DO No '") & fcbReceiveNoToBill.Text & .譯句子("' payment had started. Delete is not allowed."), , .譯句子("Delete Bill Item By Supplier DO"))
                End If
            Else
                MsgBox(.譯句子("Supplier DO No '") & fcbReceiveNoToBill.Text & .譯句子("' not exist."), , .譯句子("Delete Bill Item By Supplier DO"))
            End If

        End With

    End Sub

    ''' <summary>
    ''' Purchase counterpart of btnDeleteByReceive. A single call does both the delete and the
    ''' receive check, and afterwards both number combos are reloaded with their selections cleared,
    ''' so the reloaded grids show every row for the supplier.
    ''' </summary>
    Private Sub btnDeleteByPurchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteByPurchase.Click
        With clsEagle
            If fxPurchaseInstIDIn_grdSupplierBill() = True Then          'check either exist (already paid or unpaid)
                If .取數值_依證(EagleClass.eTable.SUPPLIERBILLINSTRUCTION, EagleClass.eGetDecimal.INST_PAID, EagleClass.eByInteger.PURHASE_INST_ID, fcbPurchaseNoToBill.SelectedValue) = 0 Then
                    mbrOkCancel = MsgBox(.譯句子("PO No '") & fcbPurchaseNoToBill.Text & "' will be deleted from '" & fcbBillNo.Text & "' permanently!", MsgBoxStyle.OkCancel, .譯句子("Delete Bill Item By Purchase Order"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪去供應商帳單_依採購訂單指示_標材料接收_已帳單及處理_驗材料接收指示_已帳單(iBillInstID, fcbPurchaseNoToBill.SelectedValue, EagleClass.ePOP.ALL)
                        If .pbSuccess = True Then
                            Call batCalculateUpdate_BillInstAmount_TotalDeposit()
                            Call batReload_fcbReceiveNoToBill_ViewSupplier()
                            Call batReload_fcbPurchaseNoToBill_ViewSupplier()
                            Call batReloadView_grdMaterialReceive_BySupplierPayment_ViewReceivePurchaseNo()
                            Call batReload_grdSupplierBill_ViewReceivePurchaseNo()
                            Call sbrToText_SupplierBill()
                            Call sbrToText_MaterialReceive()
                            bItemChanged = False
                            Call sbrDataGuard()
                            grdMaterialReceive.Focus()
                        End If
                    End If
                Else
                    MsgBox(.譯句子("PO No '") & fcbPurchaseNoToBill.Text & .譯句子("' payment had started. Delete is not allowed."), , .譯句子("Delete Bill Item By Purchase Order"))
                End If
            Else
                MsgBox(.譯句子("PO No '") & fcbPurchaseNoToBill.Text & .譯句子("' not exist."), , .譯句子("Delete Bill Item By Purchase Order"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Closing goes through frmSupplierBill_Closing, so the empty-bill and unsaved-change prompts
    ''' apply to this button as well.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "Sub & Function"

    ''' <summary>
    ''' After TransferToVariable, reads the grid's pi/ps/pm properties into the shared IDs, amounts
    ''' and info panels. iBillID is set to 0 so sbrDataGuard treats the selection as an unbilled
    ''' receive line. bToTextSub is held throughout, so the payment-mode write below recomputes the
    ''' date without reloading the grid and sets no change flag.
    ''' </summary>
    Private Sub sbrToText_MaterialReceive()
        bToTextSub = True
        With grdMaterialReceive
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Supplier DO No: ") & .psReceiveNo
            iReceiveID = .piReceiveID
            iReceiveInstID = .piReceiveInstID
            iBillID = 0
            ' A receive's payment mode is adopted only before a bill exists and only while
            ' chkLockPayment is on; once a bill is open, its stored mode is kept.
            If .VisibleRowCount > 0 And iBillInstID <= 0 Then
                If chkLockPayment.Checked = True Then
                    fcbPaymentMode.SelectedValue = .piPaymentID
                End If
            End If
            numBillExtended.Text = Format(.pmReceiveExtended, MDI.FORMAT_CURRENCY)
            numBillDiscountSum.Text = Format(.pmReceiveDiscountSum, MDI.FORMAT_CURRENCY)

            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & .psMaterialNameNo
            pnlPurchaseNo.Text = clsEagle.譯縮寫("PO # ") & .psPurchaseNo
            pnlTax.Text = clsEagle.譯縮寫("Duty: ") & Format(.pcQuoteTax, MDI.FORMAT_PERCENT)
            pnlGST.Text = clsEagle.譯縮寫("VAT: ") & Format(.pcQuoteGST, MDI.FORMAT_PERCENT)

        End With
        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Copies the bill grid's current item into the shared fields. iBillID and iReceiveID are
    ''' always overwritten, but iReceiveInstID and the info panels change only when rows are
    ''' visible; with an empty view, they keep the values last copied from grdMaterialReceive.
    ''' </summary>
    Private Sub sbrToText_SupplierBill()
        bToTextSub = True
        With grdSupplierBill
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Bill Item: ")
            iBillID = .piBillID
            iReceiveID = .piReceiveID

            If .VisibleRowCount > 0 Then
                iReceiveInstID = .piReceiveInstID
            End If

            txtBillNote.Text = .ptBillNote
            numBillExtended.Text = Format(.pmBillExtended, MDI.FORMAT_CURRENCY)
            numBillDiscountSum.Text = Format(.pmBillDiscountSum, MDI.FORMAT_CURRENCY)

            If .VisibleRowCount > 0 Then
                pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & .psMaterialNameNo
                pnlPurchaseNo.Text = clsEagle.譯縮寫("PO # ") & .psPurchaseNo
                pnlTax.Text = clsEagle.譯縮寫("Duty: ") & Format(.pcQuoteTax, MDI.FORMAT_PERCENT)
                pnlGST.Text = clsEagle.譯縮寫("VAT: ") & Format(.pcQuoteGST, MDI.FORMAT_PERCENT)
            End If
        End With
        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Returns True when the selected receive ID appears in any row of grdMaterialReceive's
    ''' dtMaterialReceive_PurchaseOrder table. It returns False before startup, when the grid has no
    ''' rows, or when the selection is 0 or less.
    ''' </summary>
    Private Function fxReceiveInstIDIn_grdMaterialReceive() As Boolean
        bContainInDataSet = False
        If bNotInitialize = True And grdMaterialReceive.RowCount > 0 Then
            If CInt(fcbReceiveNoToBill.SelectedValue) > 0 Then
                For Each rwMaterialReceive In grdMaterialReceive.DataSet.Tables("dtMaterialReceive_PurchaseOrder").Rows
                    If CInt(fcbReceiveNoToBill.SelectedValue) = CInt(rwMaterialReceive("ReceiveInstID")) Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        fxReceiveInstIDIn_grdMaterialReceive = bContainInDataSet
    End Function

    ''' <summary>
    ''' Same scan as above, matching the selected purchase ID against the PurchaseInstID column.
    ''' </summary>
    Private Function fxPurchaseInstIDIn_grdMaterialReceive() As Boolean
        bContainInDataSet = False
        If bNotInitialize = True And grdMaterialReceive.RowCount > 0 Then
            If CInt(fcbPurchaseNoToBill.SelectedValue) > 0 Then
                For Each rwMaterialReceive In grdMaterialReceive.DataSet.Tables("dtMaterialReceive_PurchaseOrder").Rows
                    If CInt(fcbPurchaseNoToBill.SelectedValue) = CInt(rwMaterialReceive("PurchaseInstID")) Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        fxPurchaseInstIDIn_grdMaterialReceive = bContainInDataSet
    End Function

    ''' <summary>
    ''' Same scan over grdSupplierBill's dtSupplierBill_MaterialReceive table, matching
    ''' ReceiveInstID; btnDeleteByReceive uses it to confirm the receive is on the bill.
    ''' </summary>
    Private Function fxReceiveInstIDIn_grdSupplierBill() As Boolean
        bContainInDataSet = False
        If bNotInitialize = True And grdSupplierBill.RowCount > 0 Then
            If CInt(fcbReceiveNoToBill.SelectedValue) > 0 Then
                For Each rwSupplierBill In grdSupplierBill.DataSet.Tables("dtSupplierBill_MaterialReceive").Rows
                    If CInt(fcbReceiveNoToBill.SelectedValue) = CInt(rwSupplierBill("ReceiveInstID")) Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        fxReceiveInstIDIn_grdSupplierBill = bContainInDataSet
    End Function

    ''' <summary>
    ''' Same scan over grdSupplierBill's table, matching PurchaseInstID, for btnDeleteByPurchase.
    ''' </summary>
    Private Function fxPurchaseInstIDIn_grdSupplierBill() As Boolean
        bContainInDataSet = False
        If bNotInitialize = True And grdSupplierBill.RowCount > 0 Then
            If CInt(fcbPurchaseNoToBill.SelectedValue) > 0 Then
                For Each rwSupplierBill In grdSupplierBill.DataSet.Tables("dtSupplierBill_MaterialReceive").Rows
                    If CInt(fcbPurchaseNoToBill.SelectedValue) = CInt(rwSupplierBill("PurchaseInstID")) Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        fxPurchaseInstIDIn_grdSupplierBill = bContainInDataSet
    End Function

    ''' <summary>
    ''' Returns 0 when no bill is open instead of querying; otherwise it returns the value of
    ''' 算供應商帳單指示_稅後小總額 for the bill.
    ''' </summary>
    Private Function fxSupplierBillInstGrandTotal() As Decimal
        If iBillInstID > 0 Then
            fxSupplierBillInstGrandTotal = clsEagle.算供應商帳單指示_稅後小總額(iBillInstID)
        Else
            fxSupplierBillInstGrandTotal = 0
        End If
    End Function

    ''' <summary>
    ''' Sets Enabled on the editing controls from the shared state. It is skipped while any suppress
    ''' flag is up or before startup, so callers run it again once the flags clear. With no bill
    ''' open, only supplier selection and New are available, and New needs a supplier and at least
    ''' one receive row. With a bill open, the supplier choice is locked, Update, Remove and Next
    ''' are enabled, and the item buttons follow the current selection.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bToTextSub = False And bReadInstruction = False And bReset = False And bNotInitialize = True Then

            If iBillInstID <= 0 Then           'Bill Instruction
                fcbFieldWithSupplier.Enabled = True
                fcbSupplierWithReceiveUnPaid.Enabled = True
                chkShowBillPaymentDone.Enabled = True
                btnNext.Enabled = False
                btnDeductFromDeposit.Enabled = False

                If CInt(fcbSupplierWithReceiveUnPaid.SelectedValue) > 0 And grdMaterialReceive.RowCount > 0 Then
                    btnNew.Enabled = True
                Else
                    btnNew.Enabled = False
                End If
                btnUpdate.Enabled = False
                btnRemove.Enabled = False

                gbxBillItem.Enabled = False
                btnAdd.Enabled = False
                btnDelete.Enabled = False
                btnAddByReceive.Enabled = False
                btnDeleteByReceive.Enabled = False
                btnAddByPurchase.Enabled = False
                btnDeleteByPurchase.Enabled = False

            Else

                fcbFieldWithSupplier.Enabled = False
                fcbSupplierWithReceiveUnPaid.Enabled = False
                chkShowBillPaymentDone.Enabled = False
                btnNext.Enabled = True
                btnNew.Enabled = False
                btnUpdate.Enabled = True
                btnRemove.Enabled = True

                gbxBillItem.Enabled = True

                ' Deposit deduction needs a positive deposit, a positive bill amount and
                ' RIGHT_FINANCE_TOOL of 3 or more; a deposit of 500 with a bill amount of 0 leaves
                ' it off.
                If CDec(numTotalDeposit.Text) > 0 And CDec(numBillInstAmount.Text) > 0 And mdiBusinessSuite2.RIGHT_FINANCE_TOOL >= 3 Then
                    btnDeductFromDeposit.Enabled = True
                Else
                    btnDeductFromDeposit.Enabled = False
                End If

                ' A current bill item (iBillID above 0) can only be deleted. A receive line
                ' (iReceiveID above 0) with no bill item can only be added. With neither, both
                ' buttons stay off.
                If iBillID > 0 Then
                    btnAdd.Enabled = False
                    btnDelete.Enabled = True
                Else
                    If iReceiveID > 0 Then
                        btnAdd.Enabled = True
                    Else
                        btnAdd.Enabled = False
                    End If
                    btnDelete.Enabled = False
                End If

                ' The by-receive and by-purchase buttons depend only on a number being chosen; the
                ' existence and payment checks run when they are clicked.
                If CInt(fcbReceiveNoToBill.SelectedValue) > 0 Then
                    btnAddByReceive.Enabled = True
                    btnDeleteByReceive.Enabled = True
                Else
                    btnAddByReceive.Enabled = False
                    btnDeleteByReceive.Enabled = False
                End If

                If CInt(fcbPurchaseNoToBill.SelectedValue) > 0 Then
                    btnAddByPurchase.Enabled = True
                    btnDeleteByPurchase.Enabled = True
                Else
                    btnAddByPurchase.Enabled = False
                    btnDeleteByPurchase.Enabled = False
                End If
            End If
        End If
    End Sub
#End Region

End Class
