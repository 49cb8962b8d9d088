Imports NebulaClassLibrary

Public Class frmMaterialReceive

    ''' <summary>
    ''' Data helper that sbrApplyOption fills with connection and translation settings; its calls
    ''' report outcomes through properties such as pbSuccess, pbExist, pbDataRead, piReceiveInstID
    ''' and piReceiveID, which the handlers read right after each call, so nothing may run between a
    ''' call and the read of its result.
    ''' </summary>
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' Supplies the FindFrom/FindTill date values from DATA_PERIOD, the generated receive numbers
    ''' in btnNew_Click and the row index used after a correction.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Holds connection settings and the help-tip dataset; used for tooltips, the list of container
    ''' types scanned for tooltips, and translating the form's controls.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Attempt counter passed to the number generator in btnNew_Click; it restarts at 0 for each
    ''' New and stops the retry loop at 300.
    ''' </summary>
    Private iSecondAdd As Integer
    ''' <summary>
    ''' Purchase line and its purchase instruction taken from whichever grid row was last copied by
    ''' a sbrToText_* routine.
    ''' </summary>
    Private iPurchaseID As Integer, iPurchaseInstID As Integer
    ''' <summary>
    ''' iReceiveID is the receive item for the current purchase line, 0 when that line has no item
    ''' in this receive; iReceiveInstID is the open receive instruction, and a value of 0 or less
    ''' puts sbrDataGuard into header-only mode.
    ''' </summary>
    Private iReceiveID As Integer, iReceiveInstID As Integer
    Private iMaterialID As Integer
    Private sMaterialNameNo As String, sReceiveNo As String
    ''' <summary>
    ''' dReceiveQuantity is the quantity already stored for the current item; dQuantityOut is how
    ''' much the typed quantity lowers it.
    ''' </summary>
    Private dReceiveQuantity As Decimal, dQuantityOut As Decimal
    ''' <summary>
    ''' Stock figure recalculated through clsEagle whenever a row is shown and again before any
    ''' change that takes material back out of stock.
    ''' </summary>
    Private dMaterialStock As Decimal, cMaterialTolerance As Decimal
    Private dPurchaseBalance As Decimal
    ''' <summary>
    ''' bPurchaseInReceive is True when the selected purchase line already has an item in the open
    ''' receive and decides which quantity limits apply; bInstructionChanged and bItemChanged mark
    ''' unsaved edits for the close prompt; bReadInstruction is held while a stored header is loaded
    ''' into the controls.
    ''' </summary>
    Private bPurchaseInReceive As Boolean, bInstructionChanged As Boolean, bItemChanged As Boolean, bReadInstruction As Boolean
    ''' <summary>
    ''' Set from the current row; an intangible item is never posted to stock, so the ship-to-stock
    ''' box is cleared and disabled for it.
    ''' </summary>
    Private bIntangibleItem As Boolean
    Private iPrefixLen As Integer, iDigitLen As Integer
    ''' <summary>
    ''' Text length at which fcbPurchaseNo_KeyUp looks up the typed purchase number.
    ''' </summary>
    Private iPurchaseNoLen As Integer

    ''' <summary>
    ''' False until Form Load has done its first loads; nearly every handler and sbrDataGuard
    ''' require it True, so events raised during setup are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' bKeyUpEvent stops the supplier handler from clearing the purchase selection during a typed
    ''' lookup; bFieldSelect stops it while the field combo rewrites the supplier combo; bCellChange
    ''' stops MouseUp repeating a refresh already done by CurrentCellChanged.
    ''' </summary>
    Private bKeyUpEvent As Boolean, bFieldSelect As Boolean, bCellChange As Boolean
    ''' <summary>
    ''' bReset is held during batReset and combo reselection; bToTextSub is held while the
    ''' sbrToText_* routines fill controls, so the change handlers do not mark those fills as user
    ''' edits.
    ''' </summary>
    Private bReset As Boolean, bToTextSub As Boolean

    ''' <summary>
    ''' Working sets for the bulk loops in btnAddByPurchase_Click and btnRemove_Click; the DataRow
    ''' fields are their loop variables.
    ''' </summary>
    Private dsPurchaseMaterial As DataSet, dsMaterialReceive_Value As DataSet
    Private rwPurchaseMaterial As DataRow, rwMaterialReceive As DataRow, rwMaterialReceive_Value As DataRow
    Private mbrOkCancel As MsgBoxResult, mbrYesNo As MsgBoxResult, mbrYesNoCancel As MsgBoxResult

    ''' <summary>
    ''' Loop variables for the tooltip scan; the recursive calls overwrite ctlContainer, but each
    ''' For Each keeps its own enumerator and reassigns the field on every pass, so the outer loop
    ''' still visits every child.
    ''' </summary>
    Private ctlForm As Control, ctlContainer As Control

    ''' <summary>
    ''' Instance read for settings such as EMPLOYEE_ID, SHIP_TO_STOCK and
    ''' ALLOW_NEGATIVE_MATERIAL_STOCK, and for FORM_OPEN_ARRAYLIST, from which the form removes its
    ''' own name whenever a close or exit goes ahead.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

#Region " Debug, Form Load, Close, Change "
    ''' <summary>
    ''' Debug aid that shows the current IDs in the title bar only when DESIGN is set; it is called
    ''' after each state change so the title follows the state.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "  Mat:" & iMaterialID & _
                   "  PurInst:" & CStr(fcbPurchaseNo.SelectedValue) & "  Pur:" & iPurchaseID & _
                   "  RecInst:" & CStr(fcbReceiveNo.SelectedValue) & "  Rec:" & iReceiveID & _
                   "   PurInRec:" & bPurchaseInReceive
        End If
    End Sub
#End Region

#Region " Apply Option "
    ''' <summary>
    ''' Must run before any clsEagle or clsMDI call, which is why Form Load calls it first.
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

        With Me.chkShipToStock
            ' Without the Inventory2Lic entry the ship-to-stock box and the warehouse date stay
            ' disabled and unchecked, so no receive item is posted to stock from this form.
            If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic") Then
                .Checked = mdiBusinessSuite2.SHIP_TO_STOCK
                '1.4.0
                .Enabled = Not mdiBusinessSuite2.LOCK_SHIP_TO_STOCK
            Else
                Me.dteWarehouseDate.Enabled = False
                .Checked = False
                .Enabled = False
            End If
        End With
    End Sub
#End Region

#Region " Apply Config "
    ''' <summary>
    ''' Sets the filters on the combos and grids; the combos load their data here, while the grids
    ''' only take their filters and load later through the batReload* routines.
    ''' </summary>
    Private Sub sbrApplyConfig()

        Me.dteReceiveDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        Me.dteWarehouseDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With Me.fcbFieldWithSupplier
            '1.2.0
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        '1.2.0
        With Me.fcbSupplierWithPurchaseUnBill
            .DisplayField = FieldComboBox.eField.SupplierWithPurchaseUnBill
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.SupplierWithPurchaseUnBill
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        ' Lists purchase orders for this organization with FindByPrint Yes and FindByClear No
        ' inside the data period; batReload_fcbPurchaseNo_ViewSupplierID reloads with these same
        ' filters.
        With Me.fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .FindByShipOrgID = mdiBusinessSuite2.ORGANIZATION_ID '1.2.0
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .LoadDataSet()
        End With

        ' Lists receive numbers of this organization with FindByDone No inside the data period.
        With Me.fcbReceiveNo
            .DisplayField = FieldComboBox.eField.ReceiveNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.ReceiveNo
            .LoadDataSet()
        End With

        With Me.grdPurchaseOrder
            .ShowColumn = PurchaseOrderGrid.eGridStyle.MaterialReceive_Auto '1.4.8
            .FindByShipOrgID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByWarehouseOrgID = mdiBusinessSuite2.ORGANIZATION_ID '1.2.0
            .FindByPurchaseInstPrint = PurchaseOrderGrid.eBoolean.Yes
            .FindByPurchaseClear = PurchaseOrderGrid.eBoolean.No
            .FindFromPurchaseDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillPurchaseDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .ShowColumn = PurchaseOrderGrid.eGridStyle.MaterialReceive_Auto
        End With

        With Me.grdMaterialReceive
            .ShowColumn = MaterialReceiveGrid.eGridStyle.MaterialReceive_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscrepancyInstID = -2
            .FindFromReceiveDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillReceiveDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .ShowColumn = MaterialReceiveGrid.eGridStyle.MaterialReceive_Auto
        End With
    End Sub
#End Region

#Region " Translate and Control Setting "
    ''' <summary>
    ''' Starts the tooltip scan at the form's top-level controls.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Gives the control a translated tooltip from the help text stored under this form's name and
    ''' the control's name, then descends only into controls whose type is in clsMDI.ContainerType,
    ''' so controls inside other kinds of parents get no tip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then

                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Order matters: the helpers need their connection settings before the combos and grids load,
    ''' and bNotInitialize is set only after the first grid loads, so the sbrToText_* calls that
    ''' follow can run sbrReadDataSet_PurchaseOrderGrid.
    ''' </summary>
    Private Sub frmMaterialReceive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()                                                                'read config
        sbrApplyConfig()

        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()                                   'Translate and Control Setting
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)                             'Translate commandbar

        ' -1 is what the form passes whenever no supplier is chosen (supplier selected value 0),
        ' so both combos start unfiltered.
        fcbPurchaseNo.ViewBySupplierID = -1
        fcbReceiveNo.ViewBySupplierID = -1

        batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
        batReload_grdMaterialReceiveByReceiveInst()

        bNotInitialize = True

        sbrToText_MaterialReceive()
        sbrToText_PurchaseOrderGrid()

        ' The fills above can raise change events, so both edit flags are cleared before
        ' sbrDataGuard sets the buttons.
        bInstructionChanged = False
        bItemChanged = False

        sbrDataGuard()
        sbrVariable()

        fcbSupplierWithPurchaseUnBill.Focus()
    End Sub

    ''' <summary>
    ''' If a receive instruction exists but has no items, Yes deletes it and closes, No closes and
    ''' keeps it, Cancel keeps the form open; otherwise unsaved edits need a Yes to close, and the
    ''' form leaves FORM_OPEN_ARRAYLIST only when the close goes ahead.
    ''' </summary>
    Private Sub frmMaterialReceive_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With clsEagle
            If Me.iReceiveInstID > 0 And grdMaterialReceive.RowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Supplier DO No: ") & fcbReceiveNo.Text & _
                                        .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Me.Text))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除材料接收指示(iReceiveInstID, EagleClass.ePOP.ALL)
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case MsgBoxResult.No
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case Else
                        e.Cancel = True
                End Select
            Else
                If bInstructionChanged Or bItemChanged Then
                    mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), _
                                      MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    End If
                Else
                    MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            End If
        End With
    End Sub

#Region " Change Data Set "
    ''' <summary>
    ''' Reacts only after setup and when the grid is not loading; setting bCellChange lets the
    ''' MouseUp from the same click skip a second refresh.
    ''' </summary>
    Private Sub grdPurchaseOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grdPurchaseOrder.CurrentCellChanged
        If grdPurchaseOrder.NotLoadDataSet And bNotInitialize Then    'make sure it is not char load or search
            bCellChange = True
            sbrToText_PurchaseOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on the cell that is already current, which raise no CurrentCellChanged; the
    ''' flag is cleared so the next click is handled again.
    ''' </summary>
    Private Sub grdPurchaseOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPurchaseOrder.MouseUp
        If Not bCellChange Then
            sbrToText_PurchaseOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Fields are refreshed only when the grid shows rows, so an empty receive keeps the values
    ''' taken from the purchase grid.
    ''' </summary>
    Private Sub grdMaterialReceive_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialReceive.CurrentCellChanged
        If grdMaterialReceive.NotLoadDataSet And bNotInitialize Then    'make sure it is not char load or search
            bCellChange = True
            If grdMaterialReceive.VisibleRowCount > 0 Then sbrToText_MaterialReceive()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdMaterialReceive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialReceive.MouseUp
        If Not bCellChange Then
            If grdMaterialReceive.VisibleRowCount > 0 Then sbrToText_MaterialReceive()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' A cell change made with the keyboard leaves bCellChange set with no MouseUp to clear it;
    ''' clearing it here keeps the next click on the grid from being ignored.
    ''' </summary>
    Private Sub grdPurchaseOrderReceive_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPurchaseOrder.Leave, grdMaterialReceive.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' bFieldSelect is held while the supplier combo is rewritten so its own handler does not clear
    ''' the purchase and receive selections part way; once a field is chosen the supplier goes back
    ''' to value 0 and the purchase grid is reloaded for all of its suppliers.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If fcbFieldWithSupplier.NotSystemChange And bNotInitialize Then
            bFieldSelect = True
            With fcbSupplierWithPurchaseUnBill
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then
                    .SelectedValue = 0
                End If
            End With
            batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
            sbrToText_PurchaseOrderGrid()

            fcbPurchaseNo.ViewBySupplierID = -1
            fcbReceiveNo.ViewBySupplierID = -1

            bFieldSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbSupplierWithPurchase_SelectedIndexChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithPurchaseUnBill.SelectedIndexChanged

        ' Skips programmatic changes, the field handler, setup and batReset; supplier value 0
        ' turns into filter -1 for both combos.
        If fcbSupplierWithPurchaseUnBill.NotSystemChange And Not bFieldSelect And bNotInitialize And Not bReset Then
            With Me.fcbPurchaseNo
                If CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = Me.fcbSupplierWithPurchaseUnBill.SelectedValue
                End If
                ' During a typed purchase lookup the supplier is set first and the purchase
                ' selection right after, so clearing it here would undo the lookup.
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With

            With Me.fcbReceiveNo
                If CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = Me.fcbSupplierWithPurchaseUnBill.SelectedValue
                End If
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With

            Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
            Me.sbrToText_PurchaseOrderGrid()

            ' A supplier change starts from an unedited header.
            bInstructionChanged = False
            Me.sbrDataGuard()
            Me.sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Only changes which purchase instruction the already-loaded grid shows; it does not reload
    ''' from the database.
    ''' </summary>
    Private Sub fcbPurchaseNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbPurchaseNo.SelectedIndexChanged
        If fcbPurchaseNo.NotSystemChange And bNotInitialize Then
            With grdPurchaseOrder
                .ViewByPurchaseInstID = fcbPurchaseNo.SelectedValue
            End With
            sbrToText_PurchaseOrderGrid()

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Runs a lookup once the trimmed text reaches iPurchaseNoLen characters; the inner 取證 call
    ''' turns the typed number into the argument for 讀採購訂單指示, and pbDataRead tells whether a record
    ''' was found.
    ''' </summary>
    Private Sub fcbPurchaseNo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbPurchaseNo.KeyUp
        If Trim(fcbPurchaseNo.Text).Length = iPurchaseNoLen Then
            bKeyUpEvent = True

            clsEagle.讀採購訂單指示(clsEagle.取證(EagleClass.eTable.PURCHASEORDERINSTRUCTION, fcbPurchaseNo.Text, "", 0, 0, 0, 0, #1/1/2000#))
            If clsEagle.pbDataRead Then
                ' The supplier is set before the purchase number so the purchase combo is filtered
                ' to that supplier before its value is chosen.
                fcbSupplierWithPurchaseUnBill.SelectedValue = clsEagle.piSupplierID
                fcbPurchaseNo.SelectedValue = clsEagle.piPurchaseInstID
                batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
                sbrToText_PurchaseOrderGrid()
                sbrDataGuard()
                sbrVariable()
            Else
                grdPurchaseOrder.CaptionText = clsEagle.譯句子("PO No: ") & fcbPurchaseNo.Text & " not found!"
            End If
            bKeyUpEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Needs a chosen supplier; bReadInstruction is held while the stored date and remark are
    ''' loaded so their change handlers do not flag the header as edited, and the item grid is then
    ''' reloaded for this instruction.
    ''' </summary>
    Private Sub fcbReceiveNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbReceiveNo.SelectedIndexChanged
        If fcbReceiveNo.NotSystemChange And CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) > 0 And bNotInitialize Then
            With clsEagle
                iReceiveInstID = fcbReceiveNo.SelectedValue
                .讀材料接收指示(iReceiveInstID)
                bReadInstruction = True
                dteReceiveDate.Value = .pyReceiveDate
                txtReceiveRemark.Text = .ptReceiveRemark
                bReadInstruction = False
            End With

            batReload_grdMaterialReceiveByReceiveInst()

            If grdMaterialReceive.VisibleRowCount > 0 Then sbrToText_MaterialReceive()

            bInstructionChanged = False

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbReceiveNo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbReceiveNo.KeyUp
        If Trim(fcbReceiveNo.Text).Length > 2 And CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) > 0 Then
        End If
    End Sub
#End Region

#Region " for Tooltip Shortcut "
    ''' <summary>
    ''' Opens the tutorial page in the default browser; if that fails the address is shown so it can
    ''' be opened by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=" & "151#Material_Receive")
        Catch openerr As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=" & "151#Material_Receive" & "' with other browser")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Recomputes the lowest allowed quantity: with ship-to-stock on, a tangible item can drop only
    ''' as far as stock covers, e.g. received 10 and stock 4 give NumberMin 6; with it off, or for
    ''' an intangible item, the minimum is 0.
    ''' </summary>
    Private Sub chkShipToStock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShipToStock.CheckedChanged
        If bNotInitialize And Not bReset Then
            With grdMaterialReceive
                If .VisibleRowCount > 0 Then
                    If chkShipToStock.Checked And Not bIntangibleItem Then
                        If dMaterialStock >= dReceiveQuantity Then
                            numReceiveQuantity.NumberMin = 0
                        Else
                            numReceiveQuantity.NumberMin = dReceiveQuantity - dMaterialStock
                        End If
                    Else
                        numReceiveQuantity.NumberMin = 0
                    End If
                End If
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' While the receive has no items the warehouse date follows the receive date; the change then
    ''' marks the header as edited, except during resets, fills and header reads.
    ''' </summary>
    Private Sub dteReceiveDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteReceiveDate.ValueChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub And Not Me.bReadInstruction Then
            '1.5.2
            If Me.grdMaterialReceive.VisibleRowCount = 0 Then Me.dteWarehouseDate.Value = Me.dteReceiveDate.Value.Date
            Me.bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps dQuantityOut current, e.g. stored 10 and typed 7 give 3, marks the item as edited only
    ''' when a receive instruction exists, and reruns sbrDataGuard so Add and Correct follow whether
    ''' the text is a number.
    ''' </summary>
    Private Sub numReceiveQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReceiveQuantity.TextChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            If numReceiveQuantity.IsNumber Then Me.dQuantityOut = dReceiveQuantity - CDec(numReceiveQuantity.Text)
            If Me.iReceiveInstID > 0 Then Me.bItemChanged = True
            Me.sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Reformats a valid entry to FORMAT_MATERIAL_QUANTITY when the box loses focus; invalid text
    ''' is left as typed.
    ''' </summary>
    Private Sub numReceiveQuantity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReceiveQuantity.LostFocus
        If numReceiveQuantity.IsNumber Then numReceiveQuantity.Text = Format(CDec(numReceiveQuantity.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
    End Sub

    ''' <summary>
    ''' Only the remark marks the header here; the receive date has its own handler.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReceiveRemark.TextChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub And Not Me.bReadInstruction Then Me.bInstructionChanged = True
    End Sub

    ''' <summary>
    ''' The warehouse date and note count as item edits only once a receive instruction exists.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteWarehouseDate.ValueChanged, txtReceiveNote.TextChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub And Me.iReceiveInstID > 0 Then Me.bItemChanged = True
    End Sub

    ''' <summary>
    ''' An empty rsNewText means the label dialog made no change; a reverse change also rebuilds the
    ''' grid columns and retranslates the whole form, since column headers are set by ShowColumn.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frm As New frmChangeLabel

        With frm
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse Then
                    grdPurchaseOrder.ShowColumn = PurchaseOrderGrid.eGridStyle.MaterialReceive_Auto
                    grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.MaterialReceive_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The help dialog shows help text and the current material; the four status panels are filled
    ''' only when the receive grid has rows and explain why Add by PO, Update, Correct or Delete may
    ''' be refused.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frm As New frmHelp

        With frm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                .Text = Me.sMaterialNameNo
            End With

            If Me.grdMaterialReceive.RowCount > 0 Then
                With .pnlStatus1
                    If CInt(Me.fcbPurchaseNo.SelectedValue) > 0 Then
                        If clsEagle.查材料接收指示_有採購訂單指示(iReceiveInstID, fcbPurchaseNo.SelectedValue) Then
                            .Text = clsEagle.譯句子("Some Item Added")
                        Else
                            .Text = clsEagle.譯句子("No Item Add")
                        End If
                        .ToolTipText = clsEagle.譯句子("Can't Add by PO if some Item Added")
                    Else
                        .Text = clsEagle.譯句子("PO Not select")
                        .ToolTipText = clsEagle.譯句子("Select PO and try again")
                    End If
                End With

                With .pnlStatus2
                    If clsEagle.查已開始(EagleClass.eTable.MATERIALRECEIVEINSTRUCTION, Me.iReceiveInstID, EagleClass.eStarted.BILL) Then
                        .Text = clsEagle.譯句子("DO start billed")
                    Else
                        .Text = clsEagle.譯句子("DO not bill")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if start billed")
                End With

                With .pnlStatus3
                    If clsEagle.查是否_依證(EagleClass.eTable.MATERIALRECEIVE, Me.iReceiveID, 0, EagleClass.eGetBoolean.BILLED) Then
                        .Text = clsEagle.譯句子("Item billed")
                    Else
                        .Text = clsEagle.譯句子("Item not bill")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if billed")
                End With

                With .pnlStatus4
                    ' Uses the same rule as btnDelete_Click: stock at least equal to the received
                    ' quantity, no ship-to-stock, or an intangible item counts as enough.
                    If Me.dMaterialStock >= Me.dReceiveQuantity Or Not Me.chkShipToStock.Checked Or Me.bIntangibleItem Then
                        .Text = clsEagle.譯句子("Enough stock")
                    Else
                        .Text = clsEagle.譯句子("Lack stock")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't reduce (return) quantity exceed stock balance or Delete if Lack stock." & Chr(13) & Chr(10) & _
                                                   "For Ship-To-Stock only")
                End With
            End If

            .ShowDialog()
            .Dispose()
        End With
    End Sub

#Region " Function reset, batReload_xxx and btnxxx_Click "
    ''' <summary>
    ''' bReset is held throughout so the supplier, ship-to-stock and date handlers and sbrDataGuard
    ''' ignore the changes; iReceiveInstID goes to 0 before the grids reload, so the receive grid
    ''' reloads with filter -1.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        Me.iPurchaseID = 0
        Me.iPurchaseInstID = 0       '1.2.4
        Me.iReceiveID = 0
        Me.iReceiveInstID = 0       '1.2.4
        Me.iMaterialID = 0
        Me.sMaterialNameNo = ""
        Me.dteReceiveDate.Value = Today

        Me.txtReceiveRemark.ResetText() '1.2.7

        ' The supplier list is reloaded and refiltered by the current field before ResetBox clears
        ' its selection.
        With fcbSupplierWithPurchaseUnBill
            .LoadDataSet()
            .ViewByFieldID = Me.fcbFieldWithSupplier.SelectedValue
            .ResetBox()
        End With

        With fcbPurchaseNo
            .ViewBySupplierID = -1
        End With

        With Me.fcbReceiveNo
            .ViewBySupplierID = -1
        End With

        ' Lifts the limits left by the last item so a later purchase line is not clamped by them.
        With Me.numReceiveQuantity
            .NumberMin = 0
            .NumberMax = 9999999999999.99D
            .Digit = Format(0, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End With

        Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
        Me.batReload_grdMaterialReceiveByReceiveInst()

        Me.sbrToText_MaterialReceive()
        Me.sbrToText_PurchaseOrderGrid()

        ' Cleared after the refresh calls, which can set it.
        Me.bPurchaseInReceive = False

        Me.bInstructionChanged = False
        Me.bItemChanged = False

        Me.bReset = False
    End Sub

    ''' <summary>
    ''' Supplier value 0 becomes filter -1; the purchase-instruction view is applied after
    ''' LoadPurchaseOrder so it acts on the freshly loaded rows.
    ''' </summary>
    Private Sub batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
        With Me.grdPurchaseOrder
            If CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = Me.fcbSupplierWithPurchaseUnBill.SelectedValue
            End If
            .LoadPurchaseOrder()
            .ViewByPurchaseInstID = CInt(Me.fcbPurchaseNo.SelectedValue)
        End With
    End Sub

    ''' <summary>
    ''' A receive instruction of 0 or less becomes filter -1.
    ''' </summary>
    Private Sub batReload_grdMaterialReceiveByReceiveInst()
        With Me.grdMaterialReceive
            If Me.iReceiveInstID <= 0 Then
                .FindByReceiveInstID = -1
            Else
                .FindByReceiveInstID = Me.iReceiveInstID
            End If
            .LoadMaterialReceive()
        End With
    End Sub

    ''' <summary>
    ''' Called after any change to received quantities; the reload reapplies the filters set in
    ''' sbrApplyConfig, then refilters by supplier and clears the selection.
    ''' </summary>
    Private Sub batReload_fcbPurchaseNo_ViewSupplierID()                             '1.0.1
        With Me.fcbPurchaseNo
            .LoadDataSet()

            If CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) = 0 Then
                .ViewBySupplierID = -1
            Else
                .ViewBySupplierID = Me.fcbSupplierWithPurchaseUnBill.SelectedValue
            End If
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Uses the same empty-receive prompt as closing: Yes deletes the instruction and moves on, No
    ''' moves on and keeps it, Cancel stays on the current receive.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim bNext As Boolean = True

        With clsEagle
            If Me.iReceiveInstID > 0 And grdMaterialReceive.RowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Supplier DO No: ") & fcbReceiveNo.Text & _
                                        .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Material Receive"))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除材料接收指示(iReceiveInstID, EagleClass.ePOP.ALL)
                    Case MsgBoxResult.No
                    Case Else
                        bNext = False
                End Select
            End If
        End With

        If bNext Then
            Me.batReset()
            Me.sbrDataGuard()
            Me.sbrVariable()
            Me.fcbSupplierWithPurchaseUnBill.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A blank receive number is generated; a typed one is tried once as given, and in both cases
    ''' the outcome is judged by pbSuccess.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With clsEagle
            If Trim(Me.fcbReceiveNo.Text) = "" Then
                Me.iSecondAdd = 0
                Do
                    ' Each retry passes the next counter, 0, 1, 2 and so on, with the receive
                    ' date, so a clash reported by pbExist leads to a different number on the next
                    ' pass.
                    Me.sReceiveNo = "v" & clsNebula.編自動日期碼(Me.dteReceiveDate.Value, Me.iSecondAdd)
                    Me.iSecondAdd = Me.iSecondAdd + 1
                    Me.fcbReceiveNo.Text = Me.sReceiveNo
                    .新材料接收指示(Me.fcbSupplierWithPurchaseUnBill.SelectedValue, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, Me.sReceiveNo, Me.dteReceiveDate.Value.Date, Me.txtReceiveRemark.Text, False, EagleClass.ePOP.NONE)
                Loop Until Not .pbExist Or Me.iSecondAdd = 300
                ' When all 300 tries clash the message is shown. The pbSuccess check below still
                ' decides whether the form moves on.
                If .pbExist Then MsgBox(.譯句子("Error when attempt to create Supplier DO No"))
            Else
                .新材料接收指示(Me.fcbSupplierWithPurchaseUnBill.SelectedValue, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, Me.fcbReceiveNo.Text, Me.dteReceiveDate.Value.Date, Me.txtReceiveRemark.Text, False, EagleClass.ePOP.ALL)
            End If
            If .pbSuccess Then
                Me.iReceiveInstID = .piReceiveInstID
                ' The combo is reloaded so it lists the new number, then it is refiltered to the
                ' supplier and pointed at the new instruction; bReset is held so guarded handlers
                ' and sbrDataGuard skip these steps.
                With Me.fcbReceiveNo
                    Me.bReset = True
                    .LoadDataSet()
                    .ViewBySupplierID = Me.fcbSupplierWithPurchaseUnBill.SelectedValue
                    .SelectedValue = Me.iReceiveInstID
                    Me.bReset = False
                End With
                Me.bInstructionChanged = False
                Me.sbrDataGuard()
                Me.sbrVariable()
                Me.grdPurchaseOrder.Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Requires a receive number and an instruction that has not started billing; the receive date
    ''' may not move past the earliest ship-to-stock date or the earliest billing date found for
    ''' this instruction.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click '1.1.1
        With clsEagle
            If Trim(Me.fcbReceiveNo.Text) <> "" Then
                If Not .查已開始(EagleClass.eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID, EagleClass.eStarted.BILL) Then
                    ' dyLimit keeps its fixed default when the receive date control is disabled,
                    ' so the date check then passes for any date up to that default.
                    Dim dyLimit As Date = #12/31/2078#, dyWarehouse As Date, dyStart As Date
                    If Me.dteReceiveDate.Enabled Then
                        dyWarehouse = .取材料接收指示_最早直接入庫日(Me.iReceiveInstID)
                        dyStart = .取材料接收指示_最早帳單日(Me.iReceiveInstID)

                        ' The lower of the two dates is the limit, e.g. earliest ship-to-stock
                        ' date on the 5th and earliest billing date on the 8th give the 5th, and
                        ' the receive date must then be on or before the 5th.
                        If dyWarehouse < dyStart Then
                            dyLimit = dyWarehouse
                        Else
                            dyLimit = dyStart
                        End If
                    End If

                    If Me.dteReceiveDate.Value.Date <= dyLimit Then
                        .更材料接收指示(Me.iReceiveInstID, Me.fcbSupplierWithPurchaseUnBill.SelectedValue, MDI.EMPLOYEE_ID, _
                                         Me.fcbReceiveNo.Text, Me.dteReceiveDate.Value.Date, Me.txtReceiveRemark.Text, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            '1.0.3
                            clsEagle.更改材料倉庫參考_依材料接收指示(iReceiveInstID, fcbReceiveNo.Text.Trim, EagleClass.ePOP.ALL)

                            With Me.fcbReceiveNo
                                Me.bReset = True
                                .LoadDataSet()
                                .ViewBySupplierID = CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue)
                                .SelectedValue = Me.iReceiveInstID
                                Me.bReset = False
                            End With
                            Me.bInstructionChanged = False
                            Me.sbrDataGuard()
                            Me.sbrVariable()
                            Me.grdPurchaseOrder.Focus()
                        End If
                    Else
                        MsgBox(.譯句子("Receive Date ") & Format(dteReceiveDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & .譯句子(" MUST earlier than Ship to Stock or Billing Date " & Format(dyLimit, mdiBusinessSuite2.FORMAT_DATE)), MsgBoxStyle.OkOnly, .譯句子("Update Material Receive"))
                    End If
                Else
                    MsgBox(.譯句子("Some or all receive item had billed. Update is not allow."), MsgBoxStyle.OkOnly, .譯句子("Update Material Receive"))
                End If
            Else
                MsgBox(.譯句子("Supplier DO No NUST NOT blank."), MsgBoxStyle.OkOnly, .譯句子("Update Material Receive"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removing a receive needs three checks to pass: billing not started, the 查材料接收指示_含接收差異 check
    ''' false, and either negative stock allowed or the 查材料接收指示_全有庫存 check true; only then is
    ''' confirmation asked.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            If Not .查已開始(EagleClass.eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID, EagleClass.eStarted.BILL) Then
                If Not .查材料接收指示_含接收差異(iReceiveInstID) Then
                    If MDI.ALLOW_NEGATIVE_MATERIAL_STOCK Or .查材料接收指示_全有庫存(iReceiveInstID, MDI.ORGANIZATION_ID) Then
                        If grdMaterialReceive.VisibleRowCount > 0 Then
                            mbrOkCancel = MsgBox(.譯句子("Supplier PO No '") & fcbReceiveNo.Text & .譯句子("' and all Receive Item will be deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Supplier Delivery Order"))
                        Else
                            mbrOkCancel = MsgBox(.譯句子("Supplier PO No '") & fcbReceiveNo.Text & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Supplier Delivery Order"))
                        End If
                        If mbrOkCancel = MsgBoxResult.Ok Then
                            If grdMaterialReceive.VisibleRowCount > 0 Then
                                ' Each item returned by this query is handled one by one: a
                                ' shipped-to-stock item first gets the zero-argument 維材料倉庫_依直接入庫
                                ' call, the same form btnDelete_Click and btnCorrect_Click use
                                ' when a shipped-to-stock item is deleted or unchecked, then the
                                ' item is deleted.
                                dsMaterialReceive_Value = .選材料接收_非差異未帳單(iReceiveInstID, EagleClass.ePOP.ALL)
                                For Each rwMaterialReceive_Value In dsMaterialReceive_Value.Tables("dtMaterialReceive_Value").Rows
                                    If rwMaterialReceive_Value("ShipToStock") Then .維材料倉庫_依直接入庫(rwMaterialReceive_Value("ReceiveID"), 0, Me.dteWarehouseDate.Value().Date, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)

                                    .刪材料接收(rwMaterialReceive_Value("ReceiveID"), EagleClass.ePOP.ALL)
                                    If .pbSuccess Then
                                        ' Once the item is gone the purchase line, with its
                                        ' tolerance, and then its purchase instruction are checked
                                        ' again, since their received totals have changed.
                                        .驗採購訂單_已收清(rwMaterialReceive_Value("PurchaseID"), rwMaterialReceive_Value("MaterialTolerance"), EagleClass.ePOP.ALL)
                                        .驗採購訂單指示_已收清(rwMaterialReceive_Value("PurchaseInstID"), EagleClass.ePOP.ALL)
                                    End If
                                Next
                            End If

                            batReload_fcbPurchaseNo_ViewSupplierID()
                            Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
                            Me.sbrToText_PurchaseOrderGrid()
                            Me.batReload_grdMaterialReceiveByReceiveInst()

                            ' The instruction is deleted only if the reloaded grid is empty; if
                            ' items remain it is kept and the fields are refreshed from them.
                            If grdMaterialReceive.VisibleRowCount <= 0 Then
                                .除材料接收指示(iReceiveInstID, EagleClass.ePOP.ALL)
                                If .pbSuccess Then
                                    Me.fcbReceiveNo.LoadDataSet()
                                    Me.batReset()
                                End If
                            Else
                                Me.sbrToText_MaterialReceive()
                            End If

                            Me.bItemChanged = False
                            Me.sbrDataGuard()
                            Me.fcbSupplierWithPurchaseUnBill.Focus()
                        End If
                    Else
                        MsgBox(.譯句子("Insufficient Stock for return."), MsgBoxStyle.OkOnly, .譯句子("Remove Material Receive"))
                    End If
                Else
                    MsgBox(.譯句子("Supplier DO No '") & fcbReceiveNo.Text.Trim & .譯句子("' has descrepancy item. Remove is not allow."), MsgBoxStyle.OkOnly, .譯句子("Remove Material Receive"))
                End If
            Else
                MsgBox(.譯句子("Some or all receive item had billed. Remove is not allow."), MsgBoxStyle.OkOnly, .譯句子("Remove Material Receive"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' An intangible item is always saved without ship-to-stock; a tangible one follows the check
    ''' box and, when it is checked, is posted to stock on the warehouse date with the typed
    ''' quantity.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            If Me.bIntangibleItem Then '1.4.10
                .增材料接收(Me.iReceiveInstID, Me.iPurchaseID, numReceiveQuantity.Text, Me.txtReceiveNote.Text, False, EagleClass.ePOP.ALL)
            Else
                .增材料接收(Me.iReceiveInstID, Me.iPurchaseID, numReceiveQuantity.Text, Me.txtReceiveNote.Text, Me.chkShipToStock.Checked, EagleClass.ePOP.ALL)
            End If
            If .pbSuccess Then
                If Me.chkShipToStock.Checked And Not Me.bIntangibleItem Then
                    .維材料倉庫_依直接入庫(.piReceiveID, 0, Me.dteWarehouseDate.Value().Date, MDI.EMPLOYEE_ID, iMaterialID, MDI.ORGANIZATION_ID, numReceiveQuantity.Text, 0, Me.fcbReceiveNo.Text, .譯句子("Ship To Stock"), EagleClass.ePOP.ALL)
                End If
                ' The received total has changed, so the purchase line, with its tolerance, and
                ' then its purchase instruction are checked again.
                .驗採購訂單_已收清(Me.iPurchaseID, Me.cMaterialTolerance, EagleClass.ePOP.ALL) '1.4.4
                .驗採購訂單指示_已收清(Me.iPurchaseInstID, EagleClass.ePOP.ALL)

                Me.batReload_fcbPurchaseNo_ViewSupplierID()                         '1.0.1
                Me.batReload_grdMaterialReceiveByReceiveInst()             '1.2.4 start
                ' Moves to the last row after the reload and refreshes the fields from it.
                With grdMaterialReceive
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = .RowCount - 1
                    End If
                End With                                                           '1.2.4 end
                Me.sbrToText_MaterialReceive()
                Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
                Me.sbrToText_PurchaseOrderGrid()
                Me.bItemChanged = False
                Me.sbrDataGuard()
                Me.grdPurchaseOrder.Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Allowed only when the receive holds nothing from the selected purchase order yet; every line
    ''' returned by 選採購訂單_沒收清 is received in full at its PurchaseBalance.
    ''' </summary>
    Private Sub btnAddByPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddByPurchase.Click
        With clsEagle
            If Not .查材料接收指示_有採購訂單指示(Me.iReceiveInstID, Me.fcbPurchaseNo.SelectedValue) Then     '1.2.4
                Me.dsPurchaseMaterial = .選採購訂單_沒收清(Me.fcbPurchaseNo.SelectedValue)              '1.2.7
                For Each rwPurchaseMaterial In Me.dsPurchaseMaterial.Tables("dtPurchaseMaterialIDBalance").Rows
                    If rwPurchaseMaterial("IntangibleItem") Then '1.4.10
                        .增材料接收(Me.iReceiveInstID, rwPurchaseMaterial("PurchaseID"), rwPurchaseMaterial("PurchaseBalance"), Me.txtReceiveNote.Text, False, EagleClass.ePOP.ALL)
                    Else
                        ' Here the ship-to-stock choice comes from the SHIP_TO_STOCK setting, not
                        ' from the check box.
                        .增材料接收(Me.iReceiveInstID, rwPurchaseMaterial("PurchaseID"), rwPurchaseMaterial("PurchaseBalance"), Me.txtReceiveNote.Text, MDI.SHIP_TO_STOCK, EagleClass.ePOP.ALL)
                    End If
                    If .pbSuccess Then
                        If MDI.SHIP_TO_STOCK And Not CBool(rwPurchaseMaterial("IntangibleItem")) Then .維材料倉庫_依直接入庫(.piReceiveID, 0, Me.dteWarehouseDate.Value().Date, MDI.EMPLOYEE_ID, rwPurchaseMaterial("MaterialID"), MDI.ORGANIZATION_ID, rwPurchaseMaterial("PurchaseBalance"), 0, Me.fcbReceiveNo.Text, .譯句子("Ship To Stock"), EagleClass.ePOP.ALL)
                        .驗採購訂單_已收清(rwPurchaseMaterial("PurchaseID"), rwPurchaseMaterial("MaterialTolerance"), EagleClass.ePOP.ALL) '1.4.4
                    End If
                Next
                ' The purchase instruction is checked once after all its lines have been added,
                ' not per line.
                .驗採購訂單指示_已收清(Me.fcbPurchaseNo.SelectedValue, EagleClass.ePOP.ALL) '1.4.4

                Me.batReload_fcbPurchaseNo_ViewSupplierID() '1.0.1
                Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
                Me.sbrToText_PurchaseOrderGrid()
                Me.batReload_grdMaterialReceiveByReceiveInst()

                With Me.grdMaterialReceive
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                End With
                Me.sbrToText_MaterialReceive()                                          '1.0.5
                Me.bItemChanged = False
                Me.sbrDataGuard()
                Me.sbrVariable()
                Me.btnNext.Focus()
            Else
                MsgBox(.譯句子("Some Purchase Item had added."), MsgBoxStyle.OkOnly, .譯句子("Add Receive Item"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' The warehouse date may not come before the receive date when shipping to stock, and a billed
    ''' item cannot be corrected; the stored item read here supplies pbBillDone, pbShipToStock and
    ''' the old pdReceiveQuantity.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            If Me.dteWarehouseDate.Value.Date >= Me.dteReceiveDate.Value.Date Or Not Me.chkShipToStock.Checked Then     '1.2.6
                .讀材料接收(Me.iReceiveID)
                If Not .pbBillDone Then
                    ' An item that was not in stock before can be changed freely, and is posted to
                    ' stock only if it is now checked and tangible.
                    If Not .pbShipToStock Then
                        .改材料接收(Me.iReceiveID, Me.iPurchaseID, numReceiveQuantity.Text, Me.txtReceiveNote.Text, Me.chkShipToStock.Checked, EagleClass.ePOP.ALL)
                        If Me.chkShipToStock.Checked And Not Me.bIntangibleItem Then
                            If .pbSuccess Then .維材料倉庫_依直接入庫(Me.iReceiveID, 0, Me.dteWarehouseDate.Value.Date, MDI.EMPLOYEE_ID, Me.iMaterialID, MDI.ORGANIZATION_ID, numReceiveQuantity.Text, 0, Me.fcbReceiveNo.Text, .譯句子("Ship to Stock"), EagleClass.ePOP.ALL)
                        End If
                    Else
                        ' Stock is recalculated because the item already sits in stock and any
                        ' reduction takes material back out.
                        Me.dMaterialStock = clsEagle.算材料庫存(Me.iMaterialID)                                                     '1.2.2
                        If Me.chkShipToStock.Checked Then
                            ' Still shipped to stock: the reduction must be covered by stock, e.g.
                            ' old 10, new 4, stock 5 is refused (10 minus 4 is 6), while new 6 is
                            ' allowed (4).
                            If MDI.ALLOW_NEGATIVE_MATERIAL_STOCK Or (.pdReceiveQuantity - CDec(numReceiveQuantity.Text) <= Me.dMaterialStock) Then
                                .改材料接收(Me.iReceiveID, Me.iPurchaseID, numReceiveQuantity.Text, Me.txtReceiveNote.Text, Me.chkShipToStock.Checked, EagleClass.ePOP.ALL)
                                If .pbSuccess Then .維材料倉庫_依直接入庫(Me.iReceiveID, 0, Me.dteWarehouseDate.Value.Date, MDI.EMPLOYEE_ID, Me.iMaterialID, MDI.ORGANIZATION_ID, numReceiveQuantity.Text, 0, Me.fcbReceiveNo.Text, .譯句子("Ship to Stock"), EagleClass.ePOP.ALL)
                            Else
                                MsgBox(.譯句子("Insufficient Stock or the received Material had stocked out."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Receive"))
                            End If
                        Else
                            ' No longer shipped to stock: the whole old quantity leaves stock, so
                            ' it must not exceed the current stock unless negative stock is
                            ' allowed.
                            If MDI.ALLOW_NEGATIVE_MATERIAL_STOCK Or (.pdReceiveQuantity <= Me.dMaterialStock) Then
                                .改材料接收(Me.iReceiveID, Me.iPurchaseID, numReceiveQuantity.Text, Me.txtReceiveNote.Text, Me.chkShipToStock.Checked, EagleClass.ePOP.ALL)
                                If .pbSuccess Then .維材料倉庫_依直接入庫(Me.iReceiveID, 0, Me.dteWarehouseDate.Value.Date, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL) '1.2.0
                            Else
                                MsgBox(.譯句子("Insufficient Stock or the received Material had stocked out."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Receive"))
                            End If
                        End If
                    End If
                    ' The recheck and refresh steps run only when the last clsEagle call reported
                    ' success.
                    If .pbSuccess Then
                        .驗採購訂單_已收清(Me.iPurchaseID, Me.cMaterialTolerance, EagleClass.ePOP.ALL) '1.4.4
                        .驗採購訂單指示_已收清(Me.iPurchaseInstID, EagleClass.ePOP.ALL)

                        Me.batReload_fcbPurchaseNo_ViewSupplierID() '1.0.1
                        Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
                        Me.sbrToText_PurchaseOrderGrid()
                        Me.batReload_grdMaterialReceiveByReceiveInst()

                        With Me.grdMaterialReceive
                            ' Keeps the grid on the index that clsNebula returns from the previous
                            ' RowIndex and the last row index.
                            If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End With
                        Me.sbrToText_MaterialReceive()
                        Me.bItemChanged = False
                        Me.grdPurchaseOrder.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Material '") & Me.sMaterialNameNo & .譯句子("' had billed. Correct is not allow."), MsgBoxStyle.OkOnly, .譯句子(" Correct Receive Item"))
                End If
            Else
                MsgBox(.譯句子("Ship to Stock Date ") & Format(Me.dteWarehouseDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & .譯句子(" must be later or equal with Receive Date " & Format(Me.dteReceiveDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE)), MsgBoxStyle.OkOnly, .譯句子("Correct Material Receive"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deleting needs the item unbilled, the 查材料接收_含接收差異 check false and confirmation; stock is
    ''' then recalculated, and a shipped-to-stock tangible item is allowed only when its quantity is
    ''' covered, e.g. received 10 with stock 8 is refused unless negative stock is allowed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            .讀材料接收(Me.iReceiveID)
            If Not .pbBillDone Then
                If Not .查材料接收_含接收差異(Me.iReceiveInstID, Me.iPurchaseID) Then
                    mbrOkCancel = MsgBox(.譯句子("Material '") & Me.sMaterialNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子(" Delete Receive Item"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        Me.dMaterialStock = .算材料庫存(iMaterialID)                    '1.1.0.9
                        If MDI.ALLOW_NEGATIVE_MATERIAL_STOCK Or Not .pbShipToStock Or Me.bIntangibleItem Or .pdReceiveQuantity <= Me.dMaterialStock Then
                            ' The stock posting is undone before the item itself is deleted.
                            If .pbShipToStock Then .維材料倉庫_依直接入庫(Me.iReceiveID, 0, Me.dteWarehouseDate.Value.Date, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL) '1.2.0
                            .刪材料接收(Me.iReceiveID, EagleClass.ePOP.ALL)
                            If .pbSuccess Then
                                .驗採購訂單_已收清(Me.iPurchaseID, Me.cMaterialTolerance, EagleClass.ePOP.ALL) '1.4.4
                                .驗採購訂單指示_已收清(Me.iPurchaseInstID, EagleClass.ePOP.ALL)

                                Me.batReload_fcbPurchaseNo_ViewSupplierID() '1.0.1
                                Me.batReloadView_grdPurchaseOrderBySupplier_ViewPurchaseInst()
                                Me.sbrToText_PurchaseOrderGrid()
                                Me.batReload_grdMaterialReceiveByReceiveInst()
                                If grdMaterialReceive.VisibleRowCount > 0 Then Me.sbrToText_MaterialReceive()
                                Me.bItemChanged = False
                                Me.sbrDataGuard()
                                Me.grdPurchaseOrder.Focus()
                            End If
                        Else
                            MsgBox(.譯句子("Insufficient Stock or the Received Material had stocked out."), MsgBoxStyle.OkOnly, .譯句子("Delete Receive Item"))
                        End If
                    End If
                Else
                    MsgBox(.譯句子("Material '") & Me.sMaterialNameNo & .譯句子("' has descrepancy issue. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子(" Delete Receive Item"))
                End If
            Else
                MsgBox(.譯句子("Material '") & Me.sMaterialNameNo & .譯句子("' had billed. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子(" Delete Receive Item"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region " To Text "
    ''' <summary>
    ''' Copies the current purchase-grid row into the shared fields, then sets the ship-to-stock
    ''' box, the quantity limits and the status panels; bToTextSub keeps the handlers of the
    ''' controls it fills from marking edits.
    ''' </summary>
    Private Sub sbrToText_PurchaseOrderGrid()
        Me.bToTextSub = True

        With Me.grdPurchaseOrder
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("PO No: ") & .psPurchaseNo
            Me.iPurchaseID = .piPurchaseID
            Me.iPurchaseInstID = .piPurchaseInstID '1.2.4
            Me.iMaterialID = .piMaterialID
            Me.cMaterialTolerance = .pcMaterialTolerance
            ' Any item picked from the purchase grid starts with the warehouse date equal to the
            ' receive date.
            Me.dteWarehouseDate.Value = Me.dteReceiveDate.Value.Date '1.5.2
            Me.sMaterialNameNo = .psMaterialNameNo
            '1.4.10
            Me.bIntangibleItem = .pbIntangibleItem

            ' Must run after iPurchaseID is set, since it finds the matching receive item by that
            ' ID, and before the limits below, which use the bPurchaseInReceive and
            ' dReceiveQuantity it sets.
            Me.sbrReadDataSet_PurchaseOrderGrid()

            If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic") Then
                If Me.bIntangibleItem Then
                    Me.chkShipToStock.Enabled = False
                    Me.chkShipToStock.Checked = False
                Else
                    Me.chkShipToStock.Enabled = True
                    ' A line already in the receive keeps the stored ship-to-stock value set by
                    ' sbrReadDataSet_PurchaseOrderGrid; a new line takes the SHIP_TO_STOCK
                    ' setting.
                    If Not Me.bPurchaseInReceive Then
                        Me.chkShipToStock.Checked = mdiBusinessSuite2.SHIP_TO_STOCK
                    End If
                End If
            End If

            If .VisibleRowCount > 0 Then
                Me.dPurchaseBalance = .pdPurchaseBalance

                Me.dMaterialStock = clsEagle.算材料庫存(Me.iMaterialID)

                If Me.chkShipToStock.Checked And Not Me.bIntangibleItem Then
                    ' For a line already received the entry starts at the stored quantity and may
                    ' rise by the remaining balance, e.g. received 10 and balance 5 give a maximum
                    ' of 15, while the minimum protects stock as in the check-box handler.
                    If Me.bPurchaseInReceive Then
                        numReceiveQuantity.NumberMax = Me.dReceiveQuantity + Me.dPurchaseBalance
                        If Me.dMaterialStock >= Me.dReceiveQuantity Then
                            Me.numReceiveQuantity.NumberMin = 0
                        Else
                            Me.numReceiveQuantity.NumberMin = Me.dReceiveQuantity - Me.dMaterialStock
                        End If

                        Me.numReceiveQuantity.Digit = Format(Me.dReceiveQuantity, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                    Else
                        ' A line not yet received starts at its full remaining balance, which is
                        ' also the maximum.
                        Me.numReceiveQuantity.NumberMax = Me.dPurchaseBalance
                        Me.numReceiveQuantity.NumberMin = 0
                        Me.numReceiveQuantity.Digit = Format(Me.dPurchaseBalance, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                    End If
                Else
                    Me.numReceiveQuantity.NumberMin = 0
                    If Me.bPurchaseInReceive Then
                        numReceiveQuantity.NumberMax = Me.dReceiveQuantity + Me.dPurchaseBalance
                        Me.numReceiveQuantity.Digit = Format(Me.dReceiveQuantity, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                    Else
                        Me.numReceiveQuantity.NumberMax = Me.dPurchaseBalance
                        Me.numReceiveQuantity.Digit = Format(Me.dPurchaseBalance, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                    End If
                End If
            End If

            Me.pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & Me.sMaterialNameNo
            Me.pnlStock.Text = clsEagle.譯縮寫("Stock: ") & Format(Me.dMaterialStock, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            Me.pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
        End With

        Me.bItemChanged = False

        Me.bToTextSub = False
    End Sub

    ''' <summary>
    ''' Copies the current receive-grid row into the shared fields; the material, purchase
    ''' instruction and bPurchaseInReceive change only when rows are visible, so an empty grid
    ''' leaves the purchase-side values in place.
    ''' </summary>
    Private Sub sbrToText_MaterialReceive()
        Me.bToTextSub = True

        With grdMaterialReceive
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Receive Item: ")
            Me.iPurchaseID = .piPurchaseID
            Me.iReceiveID = .piReceiveID
            Me.sMaterialNameNo = .psMaterialNameNo
            '1.4.10
            Me.bIntangibleItem = .pbIntangibleItem

            If .VisibleRowCount > 0 Then
                Me.iMaterialID = .piMaterialID
                Me.iPurchaseInstID = .piPurchaseInstID '1.2.4
                Me.bPurchaseInReceive = True
            End If

            If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic") Then
                If .VisibleRowCount > 0 Then
                    Me.chkShipToStock.Enabled = Not Me.bIntangibleItem
                    ' A stored item shows its own ship-to-stock flag; with no rows the box goes
                    ' back to the SHIP_TO_STOCK setting.
                    Me.chkShipToStock.Checked = .pbShipToStock
                Else
                    Me.chkShipToStock.Enabled = True
                    Me.chkShipToStock.Checked = mdiBusinessSuite2.SHIP_TO_STOCK
                End If
            End If

            If .VisibleRowCount > 0 Then
                Me.cMaterialTolerance = .pcMaterialTolerance
                Me.dReceiveQuantity = .pdReceiveQuantity
                Me.dPurchaseBalance = .pdPurchaseBalance
                Me.dMaterialStock = clsEagle.算材料庫存(Me.iMaterialID)

                ' The maximum lets the stored quantity grow by whatever remains open on the
                ' purchase line, e.g. 10 received and 5 open give 15.
                Me.numReceiveQuantity.NumberMax = Me.dReceiveQuantity + Me.dPurchaseBalance '1.2.3
                If Me.chkShipToStock.Checked And Not Me.bIntangibleItem Then
                    If Me.dMaterialStock >= Me.dReceiveQuantity Then
                        Me.numReceiveQuantity.NumberMin = 0
                    Else
                        Me.numReceiveQuantity.NumberMin = Me.dReceiveQuantity - Me.dMaterialStock
                    End If
                Else
                    Me.numReceiveQuantity.NumberMin = 0
                End If
            End If

            ' Assigning Nothing to a Decimal sets it to 0, so no reduction is pending until the
            ' quantity text changes.
            Me.dQuantityOut = Nothing   '1.1.3
            Me.txtReceiveNote.Text = .ptReceiveNote
            Me.numReceiveQuantity.Digit = Format(Me.dReceiveQuantity, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)

            If .VisibleRowCount > 0 Then
                Me.pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & Me.sMaterialNameNo
                Me.pnlStock.Text = clsEagle.譯縮寫("Stock: ") & Format(Me.dMaterialStock, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                Me.pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
            End If
        End With

        Me.bItemChanged = False

        Me.bToTextSub = False
    End Sub

    ''' <summary>
    ''' Looks in the receive grid's dataset for an item on the current purchase line; the first
    ''' match sets the item ID, stored quantity and ship-to-stock flag, and with no match those go
    ''' back to the defaults set at the top.
    ''' </summary>
    Private Sub sbrReadDataSet_PurchaseOrderGrid()
        If Me.bNotInitialize Then
            Me.bPurchaseInReceive = False
            Me.iReceiveID = 0
            Me.dReceiveQuantity = Nothing
            Me.chkShipToStock.Checked = mdiBusinessSuite2.SHIP_TO_STOCK

            If Me.grdMaterialReceive.RowCount > 0 Then
                With Me.grdMaterialReceive.DataSet.Tables("dtMaterialReceive_PurchaseOrder")
                    For Each rwMaterialReceive In .Rows
                        If Me.iPurchaseID = CInt(rwMaterialReceive("PurchaseID")) Then
                            Me.bPurchaseInReceive = True
                            Me.iReceiveID = rwMaterialReceive("ReceiveID")
                            Me.dReceiveQuantity = rwMaterialReceive("ReceiveQuantity")
                            Me.chkShipToStock.Checked = rwMaterialReceive("ShipToStock")
                            Exit Sub
                        End If
                    Next
                End With
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' True only when the quantity text is not a number; Add and Correct stay disabled while it is.
    ''' </summary>
    Private Function fxItemDataError() As Boolean
        If numReceiveQuantity.NotNumber Then
            fxItemDataError = True
            Exit Function
        End If
        fxItemDataError = False
    End Function

    ''' <summary>
    ''' Skipped during fills, header reads, resets and setup; with no receive instruction only the
    ''' supplier selectors and New (which needs a supplier and at least one purchase row) can be
    ''' used, and with one the suppliers are locked and the item buttons follow the current
    ''' selection.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not Me.bToTextSub And Not Me.bReadInstruction And Not Me.bReset And Me.bNotInitialize Then
            If Me.iReceiveInstID <= 0 Then
                Me.fcbFieldWithSupplier.Enabled = True
                Me.fcbSupplierWithPurchaseUnBill.Enabled = True
                Me.btnNext.Enabled = False
                If CInt(Me.fcbSupplierWithPurchaseUnBill.SelectedValue) <= 0 Or grdPurchaseOrder.RowCount <= 0 Then
                    Me.btnNew.Enabled = False
                Else
                    Me.btnNew.Enabled = True
                End If
                Me.btnUpdate.Enabled = False
                Me.btnRemove.Enabled = False
                Me.gbxReceiveItem.Enabled = False
                Me.btnAdd.Enabled = False
                Me.btnAddByPurchase.Enabled = False
                Me.btnCorrect.Enabled = False
                Me.btnDelete.Enabled = False
            Else
                Me.fcbFieldWithSupplier.Enabled = False
                Me.fcbSupplierWithPurchaseUnBill.Enabled = False
                If Me.grdMaterialReceive.VisibleRowCount > 0 Then
                    Me.btnNext.Enabled = True
                Else
                    Me.btnNext.Enabled = False
                End If
                Me.btnNew.Enabled = False
                Me.btnUpdate.Enabled = True
                Me.btnRemove.Enabled = True
                Me.gbxReceiveItem.Enabled = True
                ' Add needs a purchase line with no item in this receive, Correct needs a selected
                ' item, and both need a numeric quantity.
                If Not fxItemDataError() Then
                    If Me.iPurchaseID > 0 And Me.iReceiveID <= 0 Then
                        Me.btnAdd.Enabled = True
                    Else
                        Me.btnAdd.Enabled = False
                    End If
                    If Me.iReceiveID > 0 Then
                        Me.btnCorrect.Enabled = True
                    Else
                        Me.btnCorrect.Enabled = False
                    End If
                Else
                    Me.btnAdd.Enabled = False
                    Me.btnCorrect.Enabled = False
                End If
                If CInt(Me.fcbPurchaseNo.SelectedValue) > 0 Then
                    Me.btnAddByPurchase.Enabled = True
                Else
                    Me.btnAddByPurchase.Enabled = False
                End If
                ' Delete depends only on a selected item, not on the quantity text.
                If Me.iReceiveID > 0 Then
                    Me.btnDelete.Enabled = True
                Else
                    Me.btnDelete.Enabled = False
                End If
            End If
        End If
    End Sub
End Class
