' Maintains supplier material quotations: a quote header (supplier, dates, validity, tax, GST,
' payment, shipping, remark) and its per-material unit cost lines. Load configures the helper
' objects, combos and grids and only then sets bNotInitialize. After that, selecting a supplier,
' quote, material or cost row copies data into the edit controls through sbrToText_MaterialGrid
' and sbrToText_MaterialCostGrid, and sbrDataGuard then recomputes which buttons are enabled. The
' flags bReset, bToTextSub and bReadInstruction are raised while code itself sets controls, so the
' change handlers neither validate nor mark edits. bInstructionChanged and bItemChanged record
' unsaved edits, which are checked on close. Buttons write through clsEagle, then reload the cost
' grid through batReload_grdMaterialCostByQuoteStandard so its filter matches the current mode.
Imports NebulaClass = NebulaClassLibrary.NebulaClass
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Public Class frmMaterialQuote
    '变数设定 000
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    ''' <summary>
    ''' Gets its own connection settings in sbrApplyOption and supplies tooltip help text, the list
    ''' of container types to scan, and the control translation routines.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Loop variables for the control scan; as fields, each recursion level overwrites
    ''' ctlContainer, but For Each reassigns it from its enumerator on every pass.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Suffix passed to 編自動日期碼 when btnNew generates quote numbers; it counts the attempts, up to
    ''' 300.
    ''' </summary>
    Private iSecondAdd As Integer
    ''' <summary>
    ''' ID of the loaded quote; 0 or less means none. It picks the branch in sbrDataGuard and the
    ''' grid filter in batReload_grdMaterialCostByQuoteStandard.
    ''' </summary>
    Private iQuoteID As Integer
    ''' <summary>
    ''' Starts as the application currency and becomes the chosen supplier's currency. It feeds the
    ''' average cost, the cost range, new cost lines, imports and the conversion dialogs.
    ''' </summary>
    Private iCurrencyID As Integer
    ''' <summary>
    ''' Not referenced by any method of this form.
    ''' </summary>
    Private iLastShipID As Integer
    ''' <summary>
    ''' Material whose cost is being edited; btnAdd is enabled only while it is above 0.
    ''' </summary>
    Private iMaterialID As Integer
    ''' <summary>
    ''' Selected cost line; 0 when the selected material has no line in the loaded quote. Correct
    ''' and Delete need it above 0.
    ''' </summary>
    Private iCostID As Integer
    ''' <summary>
    ''' Source supplier and source quote chosen in the import dialog in btnImport_Click.
    ''' </summary>
    Private iFrQuoteID As Integer
    Private iFrSupplierID As Integer
    ''' <summary>
    ''' End of the validity period, recomputed before add, correct and import as quote date + valid
    ''' days - 1, or this initial sentinel when valid days is 0. Only 入材料成本 receives it.
    ''' </summary>
    Private yQuoteWETill As Date = #12/31/2078#
    Private sQuoteNo As String
    Private sCurrencySymbol As String
    ''' <summary>
    ''' Cost including GST at the current GST percent. Example: cost 100 with GST 10 gives 110, and
    ''' btnPreVAT turns 110 back into 100.
    ''' </summary>
    Private dGSTedCost As Decimal
    ''' <summary>
    ''' Rate returned by the import dialog; when it is exactly 1 the confirmation shows no exchange
    ''' rate line.
    ''' </summary>
    Private mExchangeRate As Decimal
    ''' <summary>
    ''' True when the selected material already has a cost line in the loaded grid. It stops
    ''' sbrToText_MaterialGrid from overwriting numCost with the average cost.
    ''' </summary>
    Private bMaterialInQuote As Boolean
    ''' <summary>
    ''' Raised when a saved quote's dates change, and cleared by update and reset.
    ''' </summary>
    Private bQuoteValidChanged As Boolean
    ''' <summary>
    ''' False until Load has filled the combos and grids. Handlers that test it ignore the events
    ''' those loads raise, and sbrReadDataSet_MaterialCostGrid does nothing until it is set.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True while the field combo handler moves the supplier combo, so the supplier handler does
    ''' not reread supplier data.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' While true, the handlers that would otherwise clear the fcbQuoteNo selection leave it alone.
    ''' </summary>
    Private bKeyUpEvent As Boolean
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged so that the MouseUp of the same click does not fill the
    ''' editors a second time. It is cleared on MouseUp and on Leave.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while code sets controls in bulk, for example in batReset or when reverting dates.
    ''' Change handlers and sbrDataGuard skip their work while it is set.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while sbrToText_* fill the editors, so Item_Changed and Instruction_Changed do not mark
    ''' those writes as user edits.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Unsaved header edits (bInstructionChanged) and unsaved cost line edits (bItemChanged); the
    ''' Closing handler asks before discarding either.
    ''' </summary>
    Private bInstructionChanged As Boolean
    Private bItemChanged As Boolean
    ''' <summary>
    ''' True while the quote header is being loaded from the database, so date and tax validation
    ''' and dirty marking are skipped.
    ''' </summary>
    Private bReadInstruction As Boolean
    ''' <summary>
    ''' Working data for btnRemove_Click (dsUnitCost, rwUnitCost) and the loop row for
    ''' sbrReadDataSet_MaterialCostGrid (rwMaterialCost).
    ''' </summary>
    Private dsUnitCost As DataSet
    Private rwMaterialCost As DataRow
    Private rwUnitCost As DataRow
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private mbrYesNoCancel As MsgBoxResult

    ''' <summary>
    ''' Writes the current IDs and state into the title bar, but only when mdiBusinessSuite2.DESIGN
    ''' is set. It is called after nearly every state change.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then Me.Text = "Quo:" & CStr(fcbQuoteNo.SelectedValue) & "  Mat:" & iMaterialID & "  Cos:" & iCostID & "  Till:" & yQuoteWETill.Date & "  MatInQuo:" & bMaterialInQuote
    End Sub

    ''' <summary>
    ''' Copies the shared connection and format settings onto the helper objects. It must run before
    ''' any clsEagle call, which is why Load calls it first. The percent controls get
    ''' DECIMAL_PERCENT because they show stored fractions multiplied by 100.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            .UnitCostDecimal = mdiBusinessSuite2.DECIMAL_UNIT_COST
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY
        End With

        With nudQuoteTax
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With
        With nudQuoteGST
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With
        With nudMaterialCharge
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With
        With nudMaterialTolerance
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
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
        ' When an organization is set, standard cost mode is not offered, because its checkbox is
        ' hidden.
        If mdiBusinessSuite2.ORGANIZATION_ID > 0 Then
            Me.chkStandardCost.Visible = False
        End If
        dteQuoteDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteQuoteWETill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        ' Each FieldComboBox is given its display field and filters first; LoadDataSet then reads
        ' rows using those settings.
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbSupplier
            .DisplayField = FieldComboBox.eField.Supplier
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.Supplier
            .LoadDataSet()
            ' Set after the load, so the supplier combo's data is already present when this view
            ' option is applied.
            .ViewOrSupplierIDZero = True
        End With

        ' The quote list starts with non-expired quotes only; chkShowQuoteExpired_CheckedChanged
        ' reloads it with the other setting.
        With fcbQuoteNo
            .DisplayField = FieldComboBox.eField.QuoteNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByExpired = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.QuoteNo
            .LoadDataSet()
        End With

        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        With fcbShipMethod
            .DisplayField = FieldComboBox.eField.ShipMethod
            .LoadDataSet()
        End With

        ' Only filters and column style are set here; Load fills the grid later through
        ' LoadMaterial.
        With grdMaterial
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDisconMaterial = MaterialGrid.eBoolean.No
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
        End With

        With grdMaterialCost
            .ShowColumn = MaterialCostGrid.eGridStyle.Quotation_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = MaterialCostGrid.eGridStyle.Quotation_Auto
        End With
    End Sub

#Region " Control Setting "
    ''' <summary>
    ''' Runs only when SHOW_TOOL_TIP is on, and attaches a help tooltip to every control reached by
    ''' sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Tooltip text is looked up by form name and control name through 載幫助, then passed
            ' through 譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Recurses only into controls whose exact type appears in clsMDI.ContainerType;
            ' children of any other control type get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

    Private Sub frmMaterialQuote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Options come first so clsEagle has its connection before the currency lookup below;
        ' config then loads every combo with its filters.
        Call sbrApplyOption()
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()
        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        iCurrencyID = mdiBusinessSuite2.CURRENCY_ID
        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.KEY)
        ' -1 is the supplier filter this form uses whenever no supplier is chosen.
        fcbQuoteNo.ViewBySupplierID = -1
        grdMaterial.LoadMaterial()
        ' With iQuoteID still 0 and standard cost unchecked, this loads the cost grid with filter
        ' -1.
        Call batReload_grdMaterialCostByQuoteStandard()
        ' Set only after the combos and grids are loaded, so the events raised by those loads are
        ' ignored. The two fill calls below need it set, because sbrReadDataSet_MaterialCostGrid
        ' does nothing without it.
        bNotInitialize = True
        ' The cost grid is filled first and the material grid second, so the editors end up
        ' describing the material grid's current row.
        Call sbrToText_MaterialCostGrid()
        Call sbrToText_MaterialGrid()

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
        pnlQuoteValidTill.Text = clsEagle.譯縮寫("Valid till: ")
        ' Cleared so that filling the editors during load never triggers the unsaved-changes
        ' prompt on close.
        bInstructionChanged = False
        bItemChanged = False
        Call sbrDataGuard()
        Call sbrVariable()
        fcbSupplier.Focus()
    End Sub

    Private Sub frmMaterialQuote_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With clsEagle
            ' A saved quote with no cost lines asks what to do: Yes deletes the quote, No keeps
            ' it, and Cancel keeps the form open. The form leaves FORM_OPEN_ARRAYLIST only when
            ' closing goes ahead.
            If iQuoteID > 0 And grdMaterialCost.VisibleRowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Quote No '") & sQuoteNo & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Me.Text))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        Call .除材料報價(iQuoteID, EagleClass.ePOP.ALL)
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case MsgBoxResult.No
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case Else
                        e.Cancel = True
                End Select
            ElseIf bInstructionChanged Or bItemChanged Then
                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                ' Answering No cancels the close; any other answer drops the edits and removes the
                ' form from the open list.
                If mbrYesNo = MsgBoxResult.No Then e.Cancel = True Else mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        End With
    End Sub

    Private Sub grdMaterial_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.CurrentCellChanged
        ' Reacts only when the grid reports NotLoadDataSet and the form has finished loading. It
        ' sets bCellChange so the MouseUp of the same click is skipped.
        If grdMaterial.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub grdMaterial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterial.MouseUp
        ' Handles a click on the row that is already current, which raises no CurrentCellChanged.
        ' The flag is always cleared here for the next click.
        If Not bCellChange Then
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()

        End If
        bCellChange = False
    End Sub

    Private Sub grdMaterialCost_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialCost.CurrentCellChanged
        If grdMaterialCost.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            ' With no visible rows there is no cost line to copy, so the editors keep their
            ' current values.
            If grdMaterialCost.VisibleRowCount > 0 Then Call sbrToText_MaterialCostGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub grdMaterialCost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialCost.MouseUp
        If Not bCellChange Then
            If grdMaterialCost.VisibleRowCount > 0 Then Call sbrToText_MaterialCostGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdMaterial_Cost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.Leave, grdMaterialCost.Leave
        ' Keyboard navigation sets bCellChange without a MouseUp following; clearing it on Leave
        ' stops that leftover flag from swallowing the next click in the grid.
        bCellChange = False
    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        ' Filters the supplier list by the chosen field, sets the supplier back to 0 and clears
        ' the quote selection. bFieldSelect stays set around this so the supplier changes made
        ' here do not reload supplier data.
        If fcbFieldWithSupplier.NotSystemChange And bNotInitialize And Not bReset Then
            bFieldSelect = True
            With fcbSupplier
                ' The supplier combo is moved to index 0 before its field filter changes, then its
                ' value is set to 0 when a real field is chosen.
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then
                    .SelectedValue = 0
                End If
            End With
            With fcbQuoteNo
                .ViewBySupplierID = -1
                If Not bKeyUpEvent Then .SelectedValue = -1
            End With
            bFieldSelect = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplier.SelectedIndexChanged
        ' Loads the chosen supplier through 讀供應商 and takes its currency and default payment mode.
        ' It then narrows the quote list to that supplier, or shows all quotes with -1 when no
        ' supplier is chosen, and clears the quote selection.
        If fcbSupplier.NotSystemChange And Not bFieldSelect And bNotInitialize And Not bReset Then
            With clsEagle
                Call .讀供應商(fcbSupplier.SelectedValue)
                ' The supplier's currency becomes the currency for average costs, cost ranges and
                ' new cost lines.
                iCurrencyID = .piCurrencyID
                sCurrencySymbol = .取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.KEY)
                pnlCurrency.Text = .譯縮寫("Currency: ") & sCurrencySymbol
                fcbPaymentMode.SelectedValue = .piPaymentID
            End With

            With fcbQuoteNo
                If CInt(fcbSupplier.SelectedValue) <= 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = fcbSupplier.SelectedValue
                End If
                If Not bKeyUpEvent Then .SelectedValue = -1
            End With
            ' Setting fcbPaymentMode above raises Instruction_Changed, which marks the header
            ' dirty; clearing the flag here avoids a false unsaved-changes prompt.
            bInstructionChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        ' Category and search text together filter the material grid, and the editors are then
        ' refilled from its new current row.
        If fcbCategoryWithMaterial.NotSystemChange And bNotInitialize And Not bReset Then
            With grdMaterial
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByItemNameNo = txtSearchMaterialNameNo.Text
            End With
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbQuoteNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbQuoteNo.SelectedIndexChanged
        ' Loads the selected quote into the header controls, reloads its cost lines and fills the
        ' editors.
        If fcbQuoteNo.NotSystemChange And bNotInitialize And Not bReset Then
            iQuoteID = clsNebula.翻無為零(fcbQuoteNo.SelectedValue)
            sQuoteNo = fcbQuoteNo.Text
            With clsEagle
                ' A quote is read only when one is selected; the header controls are filled only
                ' if 讀材料報價 reports pbDataRead.
                If fcbQuoteNo.SelectedValue IsNot Nothing Then
                    Call .讀材料報價(iQuoteID)
                    If .pbDataRead Then
                        ' While this flag is set, the date, tax and remark change handlers neither
                        ' validate nor mark the header as changed.
                        bReadInstruction = True
                        ' This is the same fixed date that chkStandardCost_CheckedChanged puts
                        ' into dteQuoteDate; a quote carrying it shows today's date instead.
                        If .pyQuoteDate = #1/1/2000# Then
                            dteQuoteDate.Value = Today
                        Else
                            dteQuoteDate.Value = .pyQuoteDate
                        End If
                        dteQuoteWETill.Value = .pyQuoteWETill
                        fcbPaymentMode.SelectedValue = .piPaymentID
                        fcbShipMethod.SelectedValue = .piShipID
                        With nudQuoteTax
                            .Text = 0
                            ' Rates are stored as fractions and shown as percents, so 0.07 becomes
                            ' 7.
                            .Value = clsEagle.pcQuoteTax * 100
                        End With
                        With nudQuoteGST
                            .Text = 0
                            .Value = clsEagle.pcQuoteGST * 100
                        End With
                        txtQuoteRemark.Text = .ptQuoteRemark
                        bReadInstruction = False
                        ' After the reload, an empty grid means the editors come from the material
                        ' grid (average cost); otherwise they come from the cost grid's current
                        ' row.
                        Call batReload_grdMaterialCostByQuoteStandard()
                        If grdMaterialCost.VisibleRowCount = 0 Then
                            Call sbrToText_MaterialGrid()
                        Else
                            Call sbrToText_MaterialCostGrid()
                        End If
                        ' Set after bReadInstruction is cleared. If the value changes, the date
                        ' handler runs and recomputes dteQuoteWETill from it, and any change flag
                        ' it raises is cleared just below.
                        nudQuoteValid.Value = clsEagle.piQuoteValid
                    End If
                    pnlQuoteValidTill.Text = clsEagle.譯縮寫("Valid till: " & Format(.pyQuoteWETill, mdiBusinessSuite2.FORMAT_DATE))
                    bInstructionChanged = False
                    Call sbrDataGuard()
                    Call sbrVariable()
                End If
            End With
        End If
    End Sub

    Private Sub fcbQuoteNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.Text = clsNebula.翻無為空(fcbQuoteNo.SelectedValue)
    End Sub

    ''' <summary>
    ''' Keeps the quote date, the valid days and the till date consistent: till = date + valid - 1,
    ''' and valid 0 pairs with the sentinel till date. The date range of a saved quote is then
    ''' checked against its purchase orders.
    ''' </summary>
    Private Sub dteQuoteDateValid_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteQuoteDate.ValueChanged, dteQuoteWETill.ValueChanged, nudQuoteValid.ValueChanged
        If bNotInitialize And Not bReadInstruction And Not bReset And Not bToTextSub Then
            ' A till date earlier than the quote date is rejected in the Else branch below.
            If dteQuoteWETill.Value.Date >= dteQuoteDate.Value.Date Then
                If iQuoteID > 0 Then

                    ' Fills pyMinPurchaseDate and pyMaxPurchaseDate for the range check below. An
                    ' unsaved quote passes that check on iQuoteID alone.
                    clsEagle.讀採購訂單日_依材料報價(iQuoteID)
                End If
                ' Raised so that setting the partner control below does not re-enter this handler.
                bReset = True
                If TypeOf (sender) Is NumericUpDown Then
                    If nudQuoteValid.Value = 0 Then
                        dteQuoteWETill.Value = #12/31/2078#
                    Else
                        ' Example: a quote date D with 30 valid days gives a till date of D+29; 1
                        ' valid day gives D itself.
                        dteQuoteWETill.Value = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value).Date
                    End If
                End If
                If TypeOf (sender) Is DateTimePicker Then
                    Select Case CType(sender, DateTimePicker).Name
                        Case "dteQuoteDate"
                            If nudQuoteValid.Value = 0 Then
                                dteQuoteWETill.Value = #12/31/2078#
                            Else
                                dteQuoteWETill.Value = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value).Date
                            End If
                        Case "dteQuoteWETill"
                            If dteQuoteWETill.Value = #12/31/2078# Then
                                nudQuoteValid.Value = 0
                            Else
                                ' The reverse of the rule: a till date of D+29 gives 29 + 1 = 30
                                ' valid days, and the sentinel till date gives 0.
                                nudQuoteValid.Value = DateDiff(DateInterval.Day, dteQuoteDate.Value.Date, dteQuoteWETill.Value.Date) + 1
                            End If
                    End Select
                End If
                bReset = False
                ' A saved quote is accepted only if its date is on or before the earliest purchase
                ' order date and its period ends on or after the latest one, or is open-ended.
                ' Example: orders on days 10 and 20, and a quote on day 5 with 16 days ends on day
                ' 20 and passes; with 15 days it fails.
                If iQuoteID <= 0 Or _
                        (dteQuoteDate.Value.Date <= clsEagle.pyMinPurchaseDate And (nudQuoteValid.Value = 0 Or DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value.Date) >= clsEagle.pyMaxPurchaseDate)) Then
                    ' Only a saved quote has something to update, so only a saved quote is marked
                    ' changed.
                    If iQuoteID > 0 And Not bReadInstruction Then
                        bInstructionChanged = True
                        bQuoteValidChanged = True
                    End If
                    If nudQuoteValid.Value > 0 Then
                        pnlQuoteValidTill.Text = clsEagle.譯縮寫("Valid till: " & DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value).Date)
                    Else
                        pnlQuoteValidTill.Text = clsEagle.譯縮寫("Valid till: " & #12/31/2078#.Date)
                    End If
                Else
                    With clsEagle
                        Call MsgBox(.譯句子("Quote Period MUST within ") & Format(.pyMinPurchaseDate, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(.pyMaxPurchaseDate, mdiBusinessSuite2.FORMAT_DATE) & .譯句子(" according to Purchase Order date."), _
                            MsgBoxStyle.OkCancel, .譯句子("Invalid Quotation Date"))
                        ' On a range failure, the stored date, valid days and till date are
                        ' reloaded and written back under bReset.
                        Call .讀材料報價(iQuoteID)
                        bReset = True
                        dteQuoteDate.Value = .pyQuoteDate
                        nudQuoteValid.Value = .piQuoteValid
                        dteQuoteWETill.Value = .pyQuoteWETill
                        bReset = False
                    End With
                End If
            Else
                Call MsgBox(clsEagle.譯句子("Effective Date MUST equal or later than Quotation Date"), _
                    MsgBoxStyle.OkOnly, clsEagle.譯句子("Invalid Effective Date"))
                ' bReset is not raised here, so if this assignment changes the till date the
                ' handler runs again and then follows its normal path with consistent values.
                If nudQuoteValid.Value = 0 Then
                    dteQuoteWETill.Value = #12/31/2078#
                Else
                    dteQuoteWETill.Value = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value).Date
                End If
            End If
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub nudQuoteTaxGST_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudQuoteTax.ValueChanged, nudQuoteGST.ValueChanged
        ' Once a quote is used (查已使用 returns true), its tax and GST are reverted to the stored
        ' values after a warning. Instruction_Changed also handles these events and marks the
        ' header changed.
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            With clsEagle
                If .查已使用(EagleClass.eTable.QUOTATION, iQuoteID) Then
                    Call MsgBox(.譯句子("Quote No '") & sQuoteNo & .譯句子("' had start Purchase Order, change value will cause wrong amount."), MsgBoxStyle.OkOnly, .譯句子("Change Quotation Value"))
                    Call .讀材料報價(iQuoteID)
                    bReset = True
                    nudQuoteTax.Value = .pcQuoteTax * 100
                    nudQuoteGST.Value = .pcQuoteGST * 100
                    bReset = False
                Else
                    bInstructionChanged = True
                End If
            End With
        End If
    End Sub

    Private Sub txtSearchMaterialNameNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged
        ' Re-applies both the category filter and the search text to the material grid, then
        ' refills the editors from its current row.
        If bNotInitialize And Not bReset Then
            With grdMaterial
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByItemNameNo = txtSearchMaterialNameNo.Text
            End With
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub numCost_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numCost.LostFocus
        ' A cost typed by hand is taken as GST-inclusive for btnPreVAT, then redisplayed in the
        ' unit cost format.
        If numCost.IsNumber Then
            dGSTedCost = numCost.Text
            numCost.Text = Format(dGSTedCost, mdiBusinessSuite2.FORMAT_UNIT_COST)
        End If
    End Sub

    Private Sub numMOQ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMOQ.LostFocus
        If numMOQ.IsNumber Then
            numMOQ.Text = Format(CDec(numMOQ.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End If
    End Sub

    Private Sub numMaterialFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMaterialFee.LostFocus
        If numMaterialFee.IsNumber Then
            numMaterialFee.Text = Format(CDec(numMaterialFee.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
    End Sub

    Private Sub numCost_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numCost.DoubleClick
        ' Offered only when the editor is writable and the configured edition is "Professional".
        ' The rate date is today in standard cost mode and the quote date otherwise, and the
        ' result is applied only if the dialog sets rbConvert.
        If Not numCost.ReadOnly And CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
            Dim frmConvertCurrency As New frmConvertCurrency
            With frmConvertCurrency
                .Text = clsEagle.譯句子("Convert Cost")
                .infAmount.Text = lblCost.Text
                .riToCurrencyID = iCurrencyID
                If numCost.IsNumber Then
                    .rdToAmount = numCost.Text
                Else
                    .rdToAmount = 0
                End If
                If chkStandardCost.Checked Then
                    .ryRateAsAt = Today
                Else
                    .ryRateAsAt = dteQuoteDate.Value.Date
                End If
                .rsAmountFormat = mdiBusinessSuite2.FORMAT_UNIT_COST
                .ShowDialog()
                If .rbConvert Then
                    numCost.Text = Format(.rdToAmount, mdiBusinessSuite2.FORMAT_UNIT_COST)
                End If
            End With
            frmConvertCurrency.Dispose()
        End If
    End Sub

    Private Sub numMaterialFee_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMaterialFee.DoubleClick
        ' Same conversion as for the cost editor, but with the currency format for the fee.
        If Not numMaterialFee.ReadOnly And CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
            Dim frmConvertCurrency As New frmConvertCurrency
            With frmConvertCurrency
                .Text = clsEagle.譯句子("Convert Fee")
                .infAmount.Text = lblMaterialFee.Text
                .riToCurrencyID = iCurrencyID
                If numMaterialFee.IsNumber Then
                    .rdToAmount = numMaterialFee.Text
                Else
                    .rdToAmount = 0
                End If
                If chkStandardCost.Checked Then
                    .ryRateAsAt = Today
                Else
                    .ryRateAsAt = dteQuoteDate.Value.Date
                End If
                .rsAmountFormat = mdiBusinessSuite2.FORMAT_CURRENCY
                .ShowDialog()
                If .rbConvert Then
                    numMaterialFee.Text = Format(.rdToAmount, mdiBusinessSuite2.FORMAT_CURRENCY)
                End If
            End With
            frmConvertCurrency.Dispose()
        End If
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        ' Opens the tutorial page built from the configured domain, product and version; if the
        ' browser cannot start, the same address is shown for the user to open by hand.
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=151#Quotation")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=151#Quotation' with other browser")
        End Try
    End Sub

    Private Sub chkShowQuoteExpired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowQuoteExpired.CheckedChanged
        ' Reloads the quote list with or without expired quotes, re-applies the supplier filter
        ' and clears the selection.
        If bNotInitialize Then
            With fcbQuoteNo
                .DisplayField = FieldComboBox.eField.QuoteNo
                If chkShowQuoteExpired.Checked Then
                    .FindByExpired = FieldComboBox.eBoolean.Yes
                Else
                    .FindByExpired = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.QuoteNo
                .LoadDataSet()
                If CInt(fcbSupplier.SelectedValue) <= 0 Then '0 = View all Quotation
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = fcbSupplier.SelectedValue
                End If
                If Not bKeyUpEvent Then .SelectedValue = -1
            End With
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub chkStandardCost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStandardCost.CheckedChanged
        ' Standard cost mode resets the form, puts the fixed placeholder date in the quote date,
        ' hides tax and GST, takes default payment, shipping and remark from 讀材料報價(0), and shows
        ' lines under the -2 quote filter.
        If chkStandardCost.Checked Then
            Call batReset()
            dteQuoteDate.Value = #1/1/2000#
            nudQuoteTax.Visible = False
            nudQuoteGST.Visible = False
            lblQuoteTax.Visible = False
            lblQuoteGST.Visible = False
            lblPercent.Visible = False
            lblPercent01.Visible = False
            btnPreVAT.Visible = False

            With clsEagle
                Call .讀材料報價(0)
                fcbPaymentMode.SelectedValue = .piPaymentID
                fcbShipMethod.SelectedValue = .piShipID
                txtQuoteRemark.Text = .ptQuoteRemark
            End With
            With fcbQuoteNo
                ' -2 matches the FindByQuoteID value batReload_grdMaterialCostByQuoteStandard uses
                ' in this mode.
                .ViewBySupplierID = -2
                .SelectedValue = 0
            End With

            Call batReload_grdMaterialCostByQuoteStandard()
            Call sbrToText_MaterialCostGrid()
            grdMaterialCost.CaptionText = clsEagle.譯句子("Quotation for All/Unspecified Supplier")

        Else
            ' Leaving standard mode restores the tax and GST controls, and batReset returns the
            ' form to the no-quote state.
            nudQuoteTax.Visible = True
            nudQuoteGST.Visible = True
            lblQuoteTax.Visible = True
            lblQuoteGST.Visible = True
            lblPercent.Visible = True
            lblPercent01.Visible = True
            btnPreVAT.Visible = True
            Call batReset()
        End If
        ' The payment, shipping and remark writes above raise Instruction_Changed, so the flag is
        ' cleared afterwards.
        bInstructionChanged = False
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub Instruction_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudQuoteTax.ValueChanged, nudQuoteGST.ValueChanged, txtQuoteRemark.TextChanged, fcbPaymentMode.SelectedIndexChanged, fcbShipMethod.SelectedIndexChanged, fcbPaymentMode.TextChanged, fcbShipMethod.TextChanged
        ' The combos' TextChanged events are handled as well, so a typed value counts as an edit
        ' just like a picked one.
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            bInstructionChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub Item_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numCost.TextChanged, numMOQ.TextChanged, numMaterialFee.TextChanged, nudMaterialTolerance.ValueChanged, txtCostNote.TextChanged, nudShipIn.ValueChanged, nudMaterialCharge.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            ' Cost editor changes count only when a quote is loaded or standard cost mode is on;
            ' otherwise there is no cost line to save.
            If iQuoteID > 0 Or chkStandardCost.Checked Then
                bItemChanged = True
                Call sbrDataGuard()
            End If
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog was left without a change. A reverse change also
            ' re-applies the grid column styles and translates the whole form again.
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdMaterial.ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
                    grdMaterialCost.ShowColumn = MaterialCostGrid.eGridStyle.Quotation_Auto
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                ' The cost grid's material name is used when it has one; otherwise the material
                ' grid's name is shown.
                If grdMaterialCost.psMaterialNameNo = "" Then
                    .Text = grdMaterial.psItemNameNo
                Else
                    .Text = grdMaterialCost.psMaterialNameNo
                End If
            End With
            ' The used and not-used states are shown only when the quote has cost lines.
            If grdMaterialCost.VisibleRowCount > 0 Then
                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.QUOTATION, iQuoteID) Then .Text = clsEagle.譯句子("Quotation used") Else .Text = clsEagle.譯句子("Quotation not use")
                    .ToolTipText = clsEagle.譯句子("Can't Edit if use")
                End With
                With .pnlStatus2
                    If clsEagle.查已使用(EagleClass.eTable.UNITCOST, iCostID) Then .Text = clsEagle.譯句子("Cost used") Else .Text = clsEagle.譯句子("Cost not use")
                    .ToolTipText = clsEagle.譯句子("Can't Edit Cost if used")
                End With
            End If
            Call .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batReload_grdMaterialCostByQuoteStandard()
        ' Filter values: -2 in standard cost mode, -1 when no quote is loaded, otherwise the quote
        ' ID. Every reload after a write goes through here, so the grid always matches the mode.
        With grdMaterialCost
            If chkStandardCost.Checked Then
                .FindByQuoteID = -2
            Else
                If iQuoteID <= 0 Then
                    .FindByQuoteID = -1
                Else
                    .FindByQuoteID = iQuoteID
                End If
            End If
            .LoadMaterialCost()
        End With
    End Sub

    Private Sub batReset()
        ' Everything below runs under bReset, so none of these writes triggers validation or dirty
        ' marking; the change flags are cleared at the end.
        bReset = True
        iQuoteID = 0
        iCurrencyID = mdiBusinessSuite2.CURRENCY_ID
        iMaterialID = 0
        iCostID = 0
        sQuoteNo = ""
        dteQuoteDate.Value = Today
        nudQuoteValid.Value = 0
        dteQuoteWETill.Value = #12/31/2078#

        nudQuoteTax.Value = 0
        nudQuoteGST.Value = 0
        txtSearchMaterialNameNo.ResetText()
        txtQuoteRemark.ResetText()
        fcbCategoryWithMaterial.ResetBox()
        With grdMaterial
            .ViewByCategoryID = 0
            .ViewByItemNameNo = ""
        End With
        With fcbSupplier
            ' The supplier combo goes to index 0 before its filter is re-applied, then its value
            ' is set to 0, as in the field handler.
            If .SelectedIndex > 0 Then
                .SelectedIndex = 0
            End If
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            .SelectedValue = 0
        End With
        With fcbQuoteNo
            ' Reloaded so quotes created or removed since the last load appear or disappear in the
            ' list.
            .LoadDataSet()
            .ViewBySupplierID = -1
            .SelectedValue = -1
        End With
        fcbPaymentMode.SelectedValue = 0
        fcbShipMethod.SelectedValue = 0

        ' With iQuoteID now 0 the grid loads with -1, or with -2 in standard mode. The editors are
        ' filled from the cost grid first and the material grid last.
        Call batReload_grdMaterialCostByQuoteStandard()
        Call sbrToText_MaterialCostGrid()
        Call sbrToText_MaterialGrid()

        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.KEY)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
        pnlQuoteValidTill.Text = clsEagle.譯縮寫("Valid till: ")
        bMaterialInQuote = False
        bQuoteValidChanged = False
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' This local decides whether to reset; it is separate from the form-level bReset and does
        ' not suppress any handler.
        Dim bReset As Boolean = True
        With clsEagle
            ' Same empty-quote prompt as on close: Yes deletes the quote, No keeps it, Cancel
            ' keeps the current quote on screen.
            If iQuoteID > 0 And grdMaterialCost.VisibleRowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Quote No '") & sQuoteNo & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Quotation"))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        Call .除材料報價(iQuoteID, EagleClass.ePOP.ALL)
                    Case MsgBoxResult.No
                        'Do Nothing
                    Case Else
                        bReset = False
                End Select
            End If
        End With
        If bReset Then
            Call batReset()
            Call sbrDataGuard()
            Call sbrVariable()
            fcbSupplier.Focus()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With clsEagle
            ' A blank quote number is generated as "q" plus 編自動日期碼(quote date, suffix). While the
            ' result reports pbExist, the suffix is raised and the attempt repeated. Suffixes 0
            ' through 299 are tried, so at most 300 attempts are made. A typed quote number is
            ' tried once.
            If Trim(fcbQuoteNo.Text) = "" Then
                iSecondAdd = 0
                Do
                    sQuoteNo = "q" + clsNebula.編自動日期碼(dteQuoteDate.Value, iSecondAdd)
                    iSecondAdd += 1
                    fcbQuoteNo.Text = sQuoteNo
                    Call .新材料報價(fcbSupplier.SelectedValue, _
                        fcbPaymentMode.SelectedValue, fcbShipMethod.SelectedValue, _
                        mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                        sQuoteNo, dteQuoteDate.Value.Date, nudQuoteValid.Value, _
                        nudQuoteTax.Value / 100, nudQuoteGST.Value / 100, txtQuoteRemark.Text, EagleClass.ePOP.NONE)
                Loop Until Not .pbExist Or iSecondAdd = 300
                ' Still existing after the last attempt means no free number was found.
                If .pbExist Then
                    Call MsgBox(.譯句子("Error when attempt to create Quotation No"))
                End If
            Else
                sQuoteNo = Trim(fcbQuoteNo.Text)
                Call .新材料報價(fcbSupplier.SelectedValue, _
                    fcbPaymentMode.SelectedValue, fcbShipMethod.SelectedValue, _
                    mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                    sQuoteNo, dteQuoteDate.Value.Date, nudQuoteValid.Value, _
                    nudQuoteTax.Value / 100, nudQuoteGST.Value / 100, txtQuoteRemark.Text, EagleClass.ePOP.ALL)
            End If
            ' On success the new ID is taken from piQuoteID, the list is reloaded and filtered by
            ' supplier, and the new quote is selected.
            If .pbSuccess Then
                iQuoteID = clsEagle.piQuoteID
                With fcbQuoteNo
                    .LoadDataSet()
                    If CInt(fcbSupplier.SelectedValue) <= 0 Then
                        .ViewBySupplierID = -1
                    Else
                        .ViewBySupplierID = fcbSupplier.SelectedValue
                    End If
                    .SelectedValue = iQuoteID
                End With
            End If
            bInstructionChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
            grdMaterial.Focus()
        End With
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Writes the header from the current controls; the tax and GST percents are sent as
        ' fractions.
        With clsEagle
            Call .更材料報價(iQuoteID, _
                fcbSupplier.SelectedValue, _
                fcbPaymentMode.SelectedValue, fcbShipMethod.SelectedValue, _
                mdiBusinessSuite2.EMPLOYEE_ID, fcbQuoteNo.Text, dteQuoteDate.Value.Date, _
                nudQuoteValid.Value, nudQuoteTax.Value / 100, _
                nudQuoteGST.Value / 100, txtQuoteRemark.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                sQuoteNo = Trim(fcbQuoteNo.Text)
                If Not chkStandardCost.Checked Then
                    With fcbQuoteNo
                        ' The list is reloaded and the quote reselected under bReset, so the
                        ' selection handler does not reload the header.
                        bReset = True
                        .LoadDataSet()
                        If CInt(fcbSupplier.SelectedValue) <= 0 Then
                            .ViewBySupplierID = -1
                        Else
                            .ViewBySupplierID = fcbSupplier.SelectedValue
                        End If
                        .SelectedValue = iQuoteID
                        bReset = False
                        ' Empty text after reselecting means the quote is not in the reloaded
                        ' list, so the form lets it go: iQuoteID becomes 0 and the grid reloads
                        ' with -1.
                        If .Text.Trim = "" Then '请已经没有
                            iQuoteID = 0
                            Call batReload_grdMaterialCostByQuoteStandard()
                            Call sbrToText_MaterialCostGrid()
                        End If
                    End With
                End If
                bQuoteValidChanged = False
            End If
            bInstructionChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
            grdMaterial.Focus()
        End With

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            ' Allowed outside standard mode, or in standard mode when lines exist. A quote that is
            ' in use cannot be removed.
            If Not chkStandardCost.Checked Or (grdMaterialCost.VisibleRowCount > 0 And chkStandardCost.Checked) Then
                If Not .查已使用(EagleClass.eTable.QUOTATION, iQuoteID) Then
                    mbrOkCancel = MsgBox(.譯句子("Quote No '") & sQuoteNo & .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Quotation"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        If grdMaterialCost.VisibleRowCount > 0 Then
                            dsUnitCost = .選材料成本(iQuoteID, EagleClass.ePOP.ALL)
                            ' Deletes each of the quote's cost lines that is not itself in use;
                            ' lines that are in use stay.
                            For Each rwUnitCost In dsUnitCost.Tables("dtUnitCost").Rows
                                If Not .查已使用(EagleClass.eTable.UNITCOST, CInt(rwUnitCost.Item("CostID"))) Then
                                    Call .刪材料成本(CInt(rwUnitCost.Item("CostID")), EagleClass.ePOP.ALL)
                                End If
                            Next
                        End If
                        Call batReload_grdMaterialCostByQuoteStandard()
                        ' If lines remain, the quote stays and the editors show them. Only an
                        ' empty grid outside standard mode leads to the quote itself being deleted
                        ' and the form reset.
                        If grdMaterialCost.VisibleRowCount > 0 Then
                            Call sbrToText_MaterialCostGrid()
                        Else
                            Call sbrToText_MaterialGrid()
                            If Not chkStandardCost.Checked Then
                                Call .除材料報價(iQuoteID, EagleClass.ePOP.ALL)

                                If .pbSuccess Then
                                    fcbQuoteNo.LoadDataSet()
                                    Call batReset()
                                End If
                            End If
                        End If
                        bItemChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                        fcbSupplier.Focus()
                    End If
                Else
                    Call MsgBox(.譯句子("Quote No '") & sQuoteNo & .譯句子("' is used in other table. Remove is not allow."), MsgBoxStyle.OkOnly, .譯句子("Remove Quotation"))
                End If
            Else
                Call MsgBox(.譯句子("Quote No '") & sQuoteNo & .譯句子("' has no item to remove."), MsgBoxStyle.OkOnly, .譯句子("Remove Quotation"))
            End If
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' Cost ID 0 asks 查材料成本_重複 to compare a new line with the existing ones; the percents
            ' are sent as fractions, so 5 becomes 0.05.
            If Not .查材料成本_重複(0, iQuoteID, iMaterialID, numCost.Text, numMaterialFee.Text, nudMaterialCharge.Value / 100, numMOQ.Text, nudMaterialTolerance.Value / 100, nudShipIn.Value) Then
                If nudQuoteValid.Value = 0 Then
                    yQuoteWETill = #12/31/2078#
                Else
                    yQuoteWETill = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value.Date)
                End If
                Call .增材料成本(iQuoteID, iMaterialID, iCurrencyID, numCost.Text, numMaterialFee.Text, nudMaterialCharge.Value / 100, numMOQ.Text, nudMaterialTolerance.Value / 100, nudShipIn.Value, txtCostNote.Text, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    Call batReload_grdMaterialCostByQuoteStandard()
                    With grdMaterialCost
                        ' After the reload, the last row is selected.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With

                    Call sbrToText_MaterialCostGrid()
                    bItemChanged = False
                    Call sbrDataGuard()
                    Call sbrVariable()
                    grdMaterial.Focus()
                End If
            Else
                Call MsgBox(.譯句子("Cost for '") & grdMaterial.psItemNameNo & .譯句子("' with same value already exist. Add duplicated Cost is not allow."), MsgBoxStyle.OkOnly, .譯句子("Add Material Cost"))
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            ' A cost line that is in use cannot be corrected. The duplicate check passes iCostID
            ' so the line is compared with the others but not with itself.
            If Not .查已使用(EagleClass.eTable.UNITCOST, iCostID) Then
                If Not .查材料成本_重複(iCostID, iQuoteID, iMaterialID, numCost.Text, numMaterialFee.Text, nudMaterialCharge.Value / 100, numMOQ.Text, nudMaterialTolerance.Value / 100, nudShipIn.Value) Then
                    If nudQuoteValid.Value = 0 Then
                        yQuoteWETill = #12/31/2078#
                    Else
                        yQuoteWETill = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value.Date)
                    End If
                    Call .改材料成本(iCostID, numCost.Text, numMaterialFee.Text, nudMaterialCharge.Value / 100, numMOQ.Text, nudMaterialTolerance.Value / 100, nudShipIn.Value, txtCostNote.Text, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        Call batReload_grdMaterialCostByQuoteStandard()
                        With grdMaterialCost
                            ' Keeps the current row position, passing the last valid index as the
                            ' upper bound when 修超出為正整數 sets it.
                            If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End With
                        Call sbrToText_MaterialCostGrid()
                        bItemChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                        grdMaterialCost.Focus()
                    End If
                Else
                    Call MsgBox(.譯句子("Cost for '") & grdMaterialCost.psMaterialNameNo & .譯句子("' with same value already exist, duplicated Cost is not allow."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Cost"))
                End If
            Else
                Call MsgBox(.譯句子("Cost for '") & grdMaterialCost.psMaterialNameNo & .譯句子("' is used in other table. Correction will cause wrong data."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Cost"))
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            ' A cost line that is in use cannot be deleted. After the delete, the editors come
            ' from the remaining lines, or from the material grid when none remain.
            If Not .查已使用(EagleClass.eTable.UNITCOST, iCostID) Then
                mbrOkCancel = MsgBox(.譯句子("Cost for '") & grdMaterialCost.psMaterialNameNo & .譯句子("’ will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Material Cost"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    Call .刪材料成本(iCostID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        Call batReload_grdMaterialCostByQuoteStandard()
                        If grdMaterialCost.VisibleRowCount > 0 Then
                            Call sbrToText_MaterialCostGrid()
                        Else
                            Call sbrToText_MaterialGrid()
                        End If
                        bItemChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                        grdMaterial.Focus()
                    End If
                End If
            Else
                Call MsgBox(.譯句子("Cost for '") & grdMaterialCost.psMaterialNameNo & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Material Cost"))
            End If
        End With
    End Sub

    Private Sub btnPreVAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreVAT.Click
        ' Removes GST from dGSTedCost at the current GST percent: 110 / (1 + 10 / 100) = 100.
        ' dGSTedCost itself is not changed, so repeated clicks give the same value.
        numCost.Text = Format(dGSTedCost / (1 + (nudQuoteGST.Value / 100)), mdiBusinessSuite2.FORMAT_UNIT_COST)
    End Sub

    Private Sub btnEditMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditMaterial.Click
        Dim frmBasicItem As New frmBasicItem
        With frmBasicItem
            .Icon = Me.Icon
            .reItemType = frmBasicItem.eItemType.Material
            Call .ShowDialog()
        End With

        ' Only when the material master was changed is the grid reloaded and filtered again by the
        ' current category and search text.
        If frmBasicItem.rbChanged Then
            With grdMaterial
                .LoadMaterial()
                .ViewByCategoryID = Me.fcbCategoryWithMaterial.SelectedValue
                .ViewByItemNameNo = Me.txtSearchMaterialNameNo.Text
            End With
            Call sbrToText_MaterialGrid()
            bItemChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
            grdMaterial.Focus()
        End If
        frmBasicItem.Dispose()
    End Sub

    Private Sub btnEditCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCompany.Click
        Dim frmBasicCompany As New frmBasicCompany
        With frmBasicCompany
            .Icon = Me.Icon
            .reCompanyType = frmBasicCompany.eCompanyType.Supplier
            Call .ShowDialog()

        End With
        ' After a supplier edit, the field filter is cleared, the supplier list reloaded, and the
        ' supplier returned by the dialog selected.
        If frmBasicCompany.rbChanged Then
            fcbFieldWithSupplier.SelectedValue = 0
            With fcbSupplier
                .LoadDataSet()
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByFieldID = 0
                .SelectedValue = frmBasicCompany.riSupplierID
            End With
            Call sbrDataGuard()
            Call sbrVariable()
            btnNew.Focus()
        End If
        frmBasicCompany.Dispose()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim frmIdentitySelecter As New frmIdentitySelecter
        With frmIdentitySelecter
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Quotation No to Import")
            .lblMasterName.Text = clsEagle.譯句子("Supplier")
            .lblIdentityNo.Text = clsEagle.譯句子("Source Quotation No")
            .chkCheckBox.Text = clsEagle.譯句子("Expired Quotation")
            .pnlToCurrency.Text = clsEagle.譯句子("To: ") & sCurrencySymbol
            ' Converts from the application currency to the quote's currency, at today's rate in
            ' standard mode or at the quote date's rate otherwise; the current quote is hidden
            ' from the choices.
            .riFromCurID = mdiBusinessSuite2.CURRENCY_ID
            .riToCurID = iCurrencyID
            If chkStandardCost.Checked Then
                .ryRateAsAt = Today
            Else
                .ryRateAsAt = dteQuoteDate.Value.Date
            End If
            .riHideIdentity = iQuoteID
            .IdentityNo = frmIdentitySelecter.eIdentityNo.QuoteNo
            Call .ShowDialog()

            ' The selections are read even if the dialog is cancelled, but they are used only when
            ' rbSelected is set.
            iFrSupplierID = .fcbMasterName.SelectedValue
            iFrQuoteID = .fcbIdentityNo.SelectedValue
            mExchangeRate = .rmExchangeRate
        End With


        If nudQuoteValid.Value = 0 Then
            yQuoteWETill = #12/31/2078#

        Else
            yQuoteWETill = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value.Date)
        End If

        With clsEagle
            If frmIdentitySelecter.rbSelected Then

                If mExchangeRate = 1 Then
                    mbrOkCancel = MsgBox(.譯句子("Import from Quotation '") & frmIdentitySelecter.fcbIdentityNo.Text & "' to '" & fcbQuoteNo.Text & "'", _
                        MsgBoxStyle.OkCancel, .譯句子("Import Quotation"))
                Else
                    mbrOkCancel = MsgBox(.譯句子("Import from Quotation '") & frmIdentitySelecter.fcbIdentityNo.Text & "' to '" & fcbQuoteNo.Text & "'" & vbCrLf & .譯句子("Exchange Rate ") & Format(mExchangeRate, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE), _
                        MsgBoxStyle.OkCancel, .譯句子("Import Quotation"))
                End If
                If mbrOkCancel = MsgBoxResult.Ok Then
                    If nudQuoteValid.Value = 0 Then
                        yQuoteWETill = #12/31/2078#

                    Else
                        yQuoteWETill = DateAdd(DateInterval.Day, nudQuoteValid.Value - 1, dteQuoteDate.Value.Date)
                    End If
                    ' When source quote 0 is chosen and an organization is set, the rate comes
                    ' from 算日期之貨幣兌換率 at the dialog's date, rounded to DECIMAL_EXCHANGE_RATE,
                    ' instead of the dialog's rate.
                    If iFrQuoteID = 0 And mdiBusinessSuite2.ORGANIZATION_ID > 0 Then
                        Call .入材料成本(iFrQuoteID, iQuoteID, fcbSupplier.SelectedValue, iCurrencyID, _
                        mdiBusinessSuite2.ORGANIZATION_ID, dteQuoteDate.Value.Date, yQuoteWETill, Math.Round(.算日期之貨幣兌換率(0, iCurrencyID, frmIdentitySelecter.ryRateAsAt), mdiBusinessSuite2.DECIMAL_EXCHANGE_RATE))
                    Else


                        Call .入材料成本(iFrQuoteID, iQuoteID, fcbSupplier.SelectedValue, iCurrencyID, _
                        mdiBusinessSuite2.ORGANIZATION_ID, dteQuoteDate.Value.Date, yQuoteWETill, mExchangeRate)
                    End If
                    Call batReload_grdMaterialCostByQuoteStandard()
                    With grdMaterialCost
                        ' The last row of the reloaded grid is selected after the import.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With
                    Call sbrToText_MaterialCostGrid()
                    bItemChanged = False
                End If
                Call sbrDataGuard()
                Call sbrVariable()
            End If
        End With
        frmIdentitySelecter.Dispose()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing goes through frmMaterialQuote_Closing, so the empty-quote and unsaved-changes
        ' prompts apply here too.
        Me.Close()
    End Sub

    Private Sub sbrToText_MaterialGrid()
        ' Raised so the editor writes below neither set bItemChanged nor run sbrDataGuard part-way
        ' through.
        bToTextSub = True
        With grdMaterial
            Call .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Material: ") & .psItemNameNo
            iMaterialID = .piMaterialID
            ' Lead time and note come from the material; sbrReadDataSet_MaterialCostGrid replaces
            ' the ship-in days when a line exists but keeps this note.
            nudShipIn.Text = 0
            nudShipIn.Value = .piLeadTime
            txtCostNote.Text = .ptMaterialNote

            Call sbrReadDataSet_MaterialCostGrid()
            ' With no existing line, the cost is the average cost for this material in the quote
            ' currency and organization as of the quote date. Example: an average of 50 with GST
            ' 10 gives dGSTedCost 55.
            If Not bMaterialInQuote Then
                numCost.Text = Format(clsEagle.算平均成本(iMaterialID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID, dteQuoteDate.Value.Date), mdiBusinessSuite2.FORMAT_UNIT_COST)
                dGSTedCost = CDec(numCost.Text) * (1 + (nudQuoteGST.Value / 100))
            End If
            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material : ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit : ") & .psUnitSign
            pnlCostRange.Text = clsEagle.譯縮寫("Cost range: ") & clsEagle.取成本範圍(iMaterialID, iCurrencyID, mdiBusinessSuite2.FORMAT_UNIT_COST, dteQuoteDate.Value.Date)
        End With
        ' The editors now match their source, so nothing is pending.
        bItemChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrToText_MaterialCostGrid()
        ' Copies the cost grid's current row into the editors, converting fractions to percents
        ' (0.05 shows as 5).
        bToTextSub = True

        With grdMaterialCost
            Call .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Unit Cost: ")
            iCostID = .piCostID
            ' iMaterialID and bMaterialInQuote change only when rows exist; otherwise they keep
            ' their previous values.
            If .VisibleRowCount > 0 Then

                iMaterialID = .piMaterialID
                bMaterialInQuote = True
            End If
            numMOQ.Text = Format(.pdMaterialMOQ, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            numCost.Text = Format(.pmCost, mdiBusinessSuite2.FORMAT_UNIT_COST)
            dGSTedCost = .pmCost * (1 + (nudQuoteGST.Value / 100))
            With nudMaterialCharge
                .Text = 0
                .Value = grdMaterialCost.pcMaterialCharge * 100
            End With

            numMaterialFee.Text = Format(.pmMaterialFee, mdiBusinessSuite2.FORMAT_CURRENCY)
            With nudMaterialTolerance
                .Text = 0
                .Value = grdMaterialCost.pcMaterialTolerance * 100
            End With
            With nudShipIn
                .Text = 0
                .Value = grdMaterialCost.piShipIn
            End With
            txtCostNote.Text = .ptCostNote
            If .VisibleRowCount > 0 Then
                pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material : ") & .psMaterialNameNo
                pnlUnit.Text = clsEagle.譯縮寫("Unit : ") & .psUnitSign
                pnlCostRange.Text = clsEagle.譯縮寫("Cost range: ") & clsEagle.取成本範圍(iMaterialID, iCurrencyID, mdiBusinessSuite2.FORMAT_UNIT_COST, dteQuoteDate.Value.Date)
            End If
        End With

        bItemChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrReadDataSet_MaterialCostGrid()
        ' Does nothing before load finishes. It resets the editors to a new line's defaults (MOQ
        ' 1, cost, fee, charge and tolerance 0, no cost ID), then copies the first grid row whose
        ' MaterialID matches iMaterialID.
        If bNotInitialize Then
            bMaterialInQuote = False
            iCostID = 0
            numMOQ.Text = Format(1, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            numCost.Text = Format(0, mdiBusinessSuite2.FORMAT_UNIT_COST)
            nudMaterialCharge.Value = 0
            numMaterialFee.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
            nudMaterialTolerance.Value = 0
            ' Ship-in days are not reset here, so they keep the lead time the caller set when no
            ' line matches.
            If grdMaterialCost.RowCount > 0 Then
                For Each rwMaterialCost In grdMaterialCost.DataSet.Tables("dtMaterial_Cost_Warehouse").Rows
                    If iMaterialID = CInt(rwMaterialCost.Item("MaterialID")) Then
                        bMaterialInQuote = True
                        iCostID = rwMaterialCost.Item("CostID")
                        numMOQ.Text = Format(CDec(rwMaterialCost.Item("MaterialMOQ")), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                        numCost.Text = Format(CDec(rwMaterialCost.Item("Cost")), mdiBusinessSuite2.FORMAT_UNIT_COST)
                        dGSTedCost = CDec(rwMaterialCost.Item("Cost")) * (1 + (nudQuoteGST.Value / 100))
                        With nudMaterialCharge
                            .Text = 0
                            .Value = CDec(rwMaterialCost.Item("MaterialCharge")) * 100
                        End With
                        numMaterialFee.Text = Format(CDec(rwMaterialCost.Item("MaterialFee")), mdiBusinessSuite2.FORMAT_CURRENCY)
                        With nudMaterialTolerance
                            .Text = 0
                            .Value = CDec(rwMaterialCost.Item("MaterialTolerance")) * 100
                        End With
                        With nudShipIn
                            .Text = 0
                            .Value = CInt(rwMaterialCost.Item("ShipIn"))
                        End With
                        ' Only the first matching line is used.
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub


    Private Function fxInstructionDataError() As Boolean
        ' True when any of the valid days, tax or GST controls reports an error; it gates btnNew
        ' and btnUpdate.
        If nudQuoteValid.IsError Or _
                nudQuoteTax.IsError Or _
                nudQuoteGST.IsError Then
            Return True
        End If
        Return False
    End Function

    Private Function fxItemDataError() As Boolean
        ' True when any cost editor reports an error or when cost + fee is negative. Example: cost
        ' -5 with fee 3 gives -2 and fails; fee 5 gives 0 and passes. CDec is reached only after
        ' every editor reports no error.
        If numMOQ.IsError Or _
                numCost.IsError Or _
                numMaterialFee.IsError Or _
                nudShipIn.IsError Or _
                nudMaterialCharge.IsError Or _
                nudMaterialTolerance.IsError Then
            Return True
        End If
        If CDec(numCost.Text) + CDec(numMaterialFee.Text) < 0 Then Return True
        Return False
    End Function

    Private Sub sbrDataGuard()
        ' Works out control states from three cases: no quote in normal mode, no quote in standard
        ' mode, and a loaded quote. It does nothing while any suppression flag is set or before
        ' load finishes.
        If Not bToTextSub And Not bReadInstruction And Not bReset And bNotInitialize Then
            If iQuoteID <= 0 Then
                btnNext.Enabled = False
                chkStandardCost.Enabled = True
                If Not chkStandardCost.Checked Then
                    fcbFieldWithSupplier.Enabled = True
                    fcbSupplier.Enabled = True
                    btnEditCompany.Enabled = True
                    fcbQuoteNo.Enabled = True
                    dteQuoteDate.Enabled = True
                    nudQuoteValid.Enabled = True
                    dteQuoteWETill.Enabled = True
                    chkShowQuoteExpired.Enabled = True
                    ' New needs a supplier, a valid header, at least one material, and expired
                    ' quotes hidden.
                    If CInt(fcbSupplier.SelectedValue) > 0 And Not fxInstructionDataError() And grdMaterial.RowCount > 0 And Not chkShowQuoteExpired.Checked Then
                        btnNew.Enabled = True
                    Else
                        btnNew.Enabled = False
                    End If
                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False
                    gbxUnitCost.Enabled = False
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                    btnImport.Enabled = False
                Else
                    ' Standard cost mode: the header is locked and cost lines are edited directly;
                    ' Update and Remove stay available.
                    fcbFieldWithSupplier.Enabled = False
                    fcbSupplier.Enabled = False
                    btnEditCompany.Enabled = False
                    fcbQuoteNo.Enabled = False
                    dteQuoteDate.Enabled = False
                    nudQuoteValid.Enabled = False
                    dteQuoteWETill.Enabled = False
                    chkShowQuoteExpired.Enabled = False
                    btnNew.Enabled = False
                    btnUpdate.Enabled = True
                    btnRemove.Enabled = True
                    gbxUnitCost.Enabled = True
                    btnImport.Enabled = True
                    ' Add needs valid editors and a material. Correct also needs a cost line.
                    ' Delete needs only a cost line, even with invalid editors.
                    If Not fxItemDataError() Then
                        If iMaterialID > 0 Then
                            btnAdd.Enabled = True
                        Else
                            btnAdd.Enabled = False
                        End If
                        If iCostID > 0 Then
                            btnCorrect.Enabled = True
                        Else
                            btnCorrect.Enabled = False
                        End If
                    Else
                        btnAdd.Enabled = False
                        btnCorrect.Enabled = False
                    End If
                    If iCostID > 0 Then
                        btnDelete.Enabled = True
                    Else
                        btnDelete.Enabled = False
                    End If
                End If
            Else
                ' A quote is loaded: its supplier is fixed, its dates stay editable, and standard
                ' mode cannot be switched on. Update follows header validity.
                btnEditCompany.Enabled = False
                fcbFieldWithSupplier.Enabled = False
                fcbSupplier.Enabled = False
                fcbQuoteNo.Enabled = True
                dteQuoteDate.Enabled = True
                nudQuoteValid.Enabled = True
                dteQuoteWETill.Enabled = True
                chkShowQuoteExpired.Enabled = False
                chkStandardCost.Enabled = False
                btnNext.Enabled = True
                btnNew.Enabled = False
                btnRemove.Enabled = True
                gbxUnitCost.Enabled = True
                btnImport.Enabled = True
                If Not fxInstructionDataError() Then
                    btnUpdate.Enabled = True
                Else
                    btnUpdate.Enabled = False
                End If
                If Not fxItemDataError() Then
                    If iMaterialID > 0 Then
                        btnAdd.Enabled = True
                    Else
                        btnAdd.Enabled = False
                    End If
                    If iCostID > 0 Then
                        btnCorrect.Enabled = True
                    Else
                        btnCorrect.Enabled = False
                    End If
                Else
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                End If
                If iCostID > 0 Then
                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If
            End If

        End If
    End Sub


End Class
