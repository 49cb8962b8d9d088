''' <summary>
''' Runs a purchase-order query screen: filter controls (PO date range, ETA date range,
''' field/supplier, category/material, clear and all-supplier checkboxes) feed grdPurchaseOrder, and
''' the receive records of the selected order are shown in grdMaterialReceive. Every filter handler
''' ends in the same chain: batReload_grdPurchaseOrderByPeriodSupplierMaterialID rebuilds the order
''' grid from the current control values, sbrToText_PurchaseOrderGrid pushes the current row into
''' variables and the supplier panel, then batReload_grdMaterialReceiveByPurchaseID reloads receipts
''' for grdPurchaseOrder.piPurchaseID. Boolean flags shared across handlers stop cascading control
''' events from repeating that chain. Load must set connection options first, then configuration,
''' and only then enable handlers through bNotInitialize.
''' </summary>
Public Class frmPurchaseOrderQuery


#Region "Class level variable"
	Private clsEagle As New EagleClass
	Private clsNebula As New NebulaClassLibrary.NebulaClass
	Private clsMDI As New clsMDIClass

	''' <summary>
	''' Stays False until Load has run its first reload; the period, date, checkbox and KeyUp
	''' handlers test it so events raised while controls are being set up do not reload the grids.
	''' The combo handlers rely on NotLoadDataSet instead.
	''' </summary>
	Private bNotInitialize As Boolean
	''' <summary>
	''' bPeriodChange covers a period preset writing four pickers, bFieldSelect and bCategorySelect
	''' cover a parent combo resetting its child, bCellChange marks a row change already handled
	''' before MouseUp, and bReset covers btnReset setting every control.
	''' </summary>
	Private bPeriodChange, bFieldSelect, bCategorySelect, bCellChange, bReset As Boolean

	''' <summary>
	''' Loop variables for sbrControlSetting and sbrScanControl.
	''' </summary>
	Private ctlForm, ctlContainer As Control
	Private MDI As New mdiBusinessSuite2
#End Region


#Region "Debug purpose"
	''' <summary>
	''' Shows the selected supplier and material values in the title bar, only when
	''' mdiBusinessSuite2.DESIGN is True; called at the end of most reload paths.
	''' </summary>
	Private Sub sbrVariable()
		If mdiBusinessSuite2.DESIGN = True Then

			Me.Text = "Sup: " & CStr(fcbSupplierWithPurchase.SelectedValue) & "  Mat: " & CStr(fcbMaterialNameNo.SelectedValue)
		End If
	End Sub
#End Region


#Region "Apply Option/Config to form and menu items"
	''' <summary>
	''' Copies connection settings into clsEagle and clsMDI; sbrApplyConfig calls clsEagle for grid
	''' captions, so this must run first.
	''' </summary>
	Private Sub sbrApplyOption()
		With clsEagle
			.ServerName = MDI.SERVER_NAME
			.Database = MDI.DATABASE
			.UserID = MDI.USER_ID
			.Password = MDI.PASSWORD
			.APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
			.Translate = MDI.TRANSLATE_DATASET
		End With


		With clsMDI
			.ServerName = MDI.SERVER_NAME
			.Database = MDI.DATABASE
			.UserID = MDI.USER_ID
			.Password = MDI.PASSWORD
			.HelpTipDataSet = MDI.HELPTIP_DATASET
		End With

		With pcbPOPeriod
			.LoadPeriod()
			.Text = MDI.DATA_PERIOD
		End With
		' Runs before bNotInitialize is True, so these ValueChanged events do not reload anything.
		dtePODateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
		dtePODateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

		With pcbETAPeriod
			.LoadPeriod()
			.Text = MDI.DATA_PERIOD
		End With
		dteETADateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
		dteETADateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

	End Sub
	''' <summary>
	''' Sets date formats, loads the four filter combos scoped to MDI.ORGANIZATION_ID, and presets
	''' grid filters and translated captions.
	''' </summary>
	Private Sub sbrApplyConfig()
		dtePODateFrom.CustomFormat = MDI.FORMAT_DATE
		dtePODateTill.CustomFormat = MDI.FORMAT_DATE
		dteETADateFrom.CustomFormat = MDI.FORMAT_DATE
		dteETADateTill.CustomFormat = MDI.FORMAT_DATE

		With fcbFieldWithSupplier
			.DisplayField = FieldComboBox.eField.FieldWithCompany
			.FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
			.FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
			.DisplayField = FieldComboBox.eField.FieldWithCompany
			.LoadDataSet()
		End With
		With fcbCategoryWithMaterial
			.DisplayField = FieldComboBox.eField.CategoryWithItem
			.FindByItemGroup = FieldComboBox.eItemGroup.Material
			.FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
			.DisplayField = FieldComboBox.eField.CategoryWithItem
			.LoadDataSet()
		End With
		With fcbSupplierWithPurchase
			.DisplayField = FieldComboBox.eField.SupplierWithPurchase
			.FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
			.FindByPrint = FieldComboBox.eBoolean.None
			.FindByClear = FieldComboBox.eBoolean.No
			.DisplayField = FieldComboBox.eField.SupplierWithPurchase
			.LoadDataSet()
			.ViewOrSupplierIDZero = True
		End With
		With fcbMaterialNameNo
			.DisplayField = FieldComboBox.eField.Material
			.FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
			.DisplayField = FieldComboBox.eField.Material
			.LoadDataSet()
			.ViewOrMaterialIDZero = True
		End With

		With grdPurchaseOrder
			.ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrderQuery_Auto
			.FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
			.FindByWarehouseOrgID = MDI.ORGANIZATION_ID
			.FindByPurchaseClear = PurchaseOrderGrid.eBoolean.No
			.FindFromPurchaseDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
			' The Load reload replaces this Today with dtePODateTill, which holds the period end
			' set in sbrApplyOption.
			.FindTillPurchaseDate = Today
			.FindFromETA = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
			.FindTillETA = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
			.CaptionText = clsEagle.譯句子("Purchase Order: ")
			.ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrderQuery_Auto
		End With
		With grdMaterialReceive
			.ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveRecord_Auto
			.FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
			.FindByDiscrepancyInstID = -2
			.CaptionText = clsEagle.譯句子("Material Receive: ")
			.ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveRecord_Auto
		End With
	End Sub
	''' <summary>
	''' Starts the tooltip pass from the form's top-level controls.
	''' </summary>
	Private Sub sbrControlSetting()
		For Each ctlForm In Me.Controls
			sbrScanControl(ctlForm)
		Next
	End Sub
	''' <summary>
	''' Gives each control a tooltip from clsMDI help text keyed by form name and control name.
	''' Recursion only enters controls whose exact runtime type is listed in clsMDI.ContainerType,
	''' so a subclass of a listed container is not descended.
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
#End Region


#Region "Form"
	''' <summary>
	''' Order matters: options, configuration, optional tooltips, caption translation, one initial
	''' reload chain, and bNotInitialize set last so every event fired earlier was ignored.
	''' </summary>
	Private Sub frmPurchaseOrderMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		sbrApplyOption()
		sbrApplyConfig()
		If MDI.SHOW_TOOL_TIP = True Then sbrControlSetting()

		clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)


		batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
		sbrToText_PurchaseOrderGrid()
		batReload_grdMaterialReceiveByPurchaseID()

		bNotInitialize = True
		sbrVariable()
	End Sub
	Private Sub frmPurchaseOrderMonitor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
	End Sub
#End Region


#Region "grid"
	''' <summary>
	''' Reacts only when NotLoadDataSet is True. bCellChange tells the following MouseUp that this
	''' row change was already handled.
	''' </summary>
	Private Sub grdPurchaseOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPurchaseOrder.CurrentCellChanged
		If grdPurchaseOrder.NotLoadDataSet = True Then
			bCellChange = True
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			sbrVariable()
		End If
	End Sub
	''' <summary>
	''' For a click that moves to a new row, CurrentCellChanged reloads and sets the flag, and this
	''' skips and clears it. A click on the current cell raises no change, so the reload happens
	''' here.
	''' </summary>
	Private Sub grdPurchaseOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPurchaseOrder.MouseUp
		If bCellChange = False Then
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			sbrVariable()
		End If
		bCellChange = False
	End Sub
	''' <summary>
	''' Clears a flag left True by a keyboard row change, so the next click is not skipped.
	''' </summary>
	Private Sub grdPurchaseOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPurchaseOrder.Leave
		bCellChange = False
	End Sub
#End Region


#Region "combobox"
	''' <summary>
	''' Cascades into the supplier combo: back to index 0, filtered by the chosen field ID, with
	''' value 0 selected when the field ID is above 0. bFieldSelect keeps the supplier handler from
	''' reloading, so the chain runs once, here. Under bReset only the cascade runs.
	''' </summary>
	Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
		If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet = True Then
			bFieldSelect = True
			With fcbSupplierWithPurchase
				If .SelectedIndex > 0 Then .SelectedIndex = 0
				.ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
				If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then .SelectedValue = 0
			End With
			If bReset = False Then
				batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
				sbrToText_PurchaseOrderGrid()
				batReload_grdMaterialReceiveByPurchaseID()
			End If
			bFieldSelect = False
			sbrVariable()

		End If
	End Sub
	''' <summary>
	''' Reloads only for a direct supplier pick, not during the field cascade or a reset.
	''' </summary>
	Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithPurchase.SelectedIndexChanged
		If IsNumeric(fcbSupplierWithPurchase.SelectedValue) And fcbSupplierWithPurchase.NotLoadDataSet = True And _
				False = bFieldSelect And False = bReset Then
			batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			sbrVariable()
		End If
	End Sub
	''' <summary>
	''' Same pattern as the field combo, cascading into the material combo with bCategorySelect.
	''' </summary>
	Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
		If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet = True Then
			bCategorySelect = True

			With fcbMaterialNameNo
				If .SelectedIndex > 0 Then .SelectedIndex = 0
				.ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
				If CInt(fcbCategoryWithMaterial.SelectedValue) > 0 Then .SelectedValue = 0
			End With
			If bReset = False Then
				batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
				sbrToText_PurchaseOrderGrid()
				batReload_grdMaterialReceiveByPurchaseID()
			End If
			bCategorySelect = False
			sbrVariable()

		End If
	End Sub
	Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged
		If IsNumeric(fcbMaterialNameNo.SelectedValue) And fcbMaterialNameNo.NotLoadDataSet = True And _
				False = bCategorySelect And False = bReset Then
			batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			sbrVariable()
		End If
	End Sub
	''' <summary>
	''' Typing in the material box filters the already loaded order grid by the typed text without
	''' querying again.
	''' </summary>
	Private Sub fcbMaterialNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbMaterialNameNo.KeyUp
		If True = bNotInitialize And False = bReset Then
			With grdPurchaseOrder
				.ViewByMaterialNameNo = fcbMaterialNameNo.Text
			End With
		End If
	End Sub

	''' <summary>
	''' Shared by both period combos; both presets are copied into all four pickers whichever combo
	''' changed. bPeriodChange suppresses the four ValueChanged reloads so one reload runs at the
	''' end.
	''' </summary>
	Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPOPeriod.SelectedIndexChanged, pcbETAPeriod.SelectedIndexChanged
		If True = bNotInitialize And False = bReset Then
			bPeriodChange = True
			dtePODateFrom.Value = pcbPOPeriod.pyDateFrom
			dtePODateTill.Value = pcbPOPeriod.pyDateTill
			dteETADateFrom.Value = pcbETAPeriod.pyDateFrom
			dteETADateTill.Value = pcbETAPeriod.pyDateTill
			batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			bPeriodChange = False
			sbrVariable()
		End If
	End Sub
	''' <summary>
	''' Keeps From no later than Till in each pair, comparing date parts only. Example: PO From set
	''' to the 15th while Till is the 10th moves Till to the 15th; that assignment re-enters this
	''' handler, which then finds the pair ordered.
	''' </summary>
	Private Sub dteDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtePODateFrom.ValueChanged, dtePODateTill.ValueChanged, dteETADateFrom.ValueChanged, dteETADateTill.ValueChanged
		If True = bNotInitialize And False = bPeriodChange And False = bReset Then
			If DirectCast(sender, DateTimePicker).Name = "dtePODateFrom" Then
				If dtePODateFrom.Value.Date > dtePODateTill.Value.Date Then dtePODateTill.Value = dtePODateFrom.Value.Date
			End If
			If DirectCast(sender, DateTimePicker).Name = "dtePODateTill" Then
				If dtePODateFrom.Value.Date > dtePODateTill.Value.Date Then dtePODateFrom.Value = dtePODateTill.Value.Date
			End If
			If DirectCast(sender, DateTimePicker).Name = "dteETADateFrom" Then
				If dteETADateFrom.Value.Date > dteETADateTill.Value.Date Then dteETADateTill.Value = dteETADateFrom.Value.Date
			End If
			If DirectCast(sender, DateTimePicker).Name = "dteETADateTill" Then
				If dteETADateFrom.Value.Date > dteETADateTill.Value.Date Then dteETADateFrom.Value = dteETADateTill.Value.Date
			End If
			batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Rebuilds the supplier list with the clear filter even during a reset, since only
	''' bNotInitialize is tested; grid reloads are skipped under bReset.
	''' </summary>
	Private Sub chkPurchaseClear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchaseClear.CheckedChanged
		If True = bNotInitialize Then
			With fcbSupplierWithPurchase
				If chkPurchaseClear.Checked = True Then
					.FindByClear = FieldComboBox.eBoolean.Yes
				Else
					.FindByClear = FieldComboBox.eBoolean.No
				End If
				.DisplayField = FieldComboBox.eField.SupplierWithPurchase
				.LoadDataSet()
			End With
			If False = bReset Then
				batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
				sbrToText_PurchaseOrderGrid()
				batReload_grdMaterialReceiveByPurchaseID()
			End If
			sbrVariable()
		End If
	End Sub
	Private Sub chkAllSupplier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSupplier.CheckedChanged
		If True = bNotInitialize And False = bReset Then
			batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
			sbrToText_PurchaseOrderGrid()
			batReload_grdMaterialReceiveByPurchaseID()
			sbrVariable()
		End If
	End Sub

#End Region


#Region "Context Menu"
	''' <summary>
	''' After the label dialog, applies any new text to the affected controls. In reverse mode, it
	''' reapplies both grid column styles and retranslates the whole form. The dialog is disposed
	''' explicitly because ShowDialog leaves it alive.
	''' </summary>
	Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
		Dim frmChangeLabel As New frmChangeLabel
		With frmChangeLabel
			.rfrmScannedForm = Me
			.ShowDialog()
			If .rsNewText <> "" Then
				clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
				clsEagle.Translate = MDI.TRANSLATE_DATASET
				If .rbReverse = True Then
					grdPurchaseOrder.ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrderQuery_Auto
					grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveRecord_Auto
					clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
				End If
			End If
			.Dispose()
		End With
	End Sub
#End Region


#Region "help"
	''' <summary>
	''' Help is looked up with the form name as both keys.
	''' </summary>
	Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
		Dim frmHelp As New frmHelp
		With frmHelp
			clsEagle.讀幫助(Me.Name, Me.Name)
			.txtHelpTitle.Text = clsEagle.psHelpTipTitle
			.txtHelpNote.Text = clsEagle.psHelpTipNote
			.ShowDialog()
			.Dispose()
		End With
	End Sub
#End Region


#Region "subroutine"
	''' <summary>
	''' Builds every order filter from the controls, then loads. Supplier rule: chkAllSupplier gives
	''' 0. Field 0 with supplier 0 gives -1. Otherwise the supplier value is used, so field 3 with
	''' supplier 0 passes 0 alongside FindByFieldID 3. Category and typed material are applied as
	''' view filters after loading.
	''' </summary>
	Private Sub batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
		With grdPurchaseOrder
			.FindFromPurchaseDate = dtePODateFrom.Value.Date
			.FindTillPurchaseDate = dtePODateTill.Value.Date
			.FindFromETA = dteETADateFrom.Value.Date
			.FindTillETA = dteETADateTill.Value.Date
			.FindByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
			If chkAllSupplier.Checked = True Then
				.FindBySupplierID = 0
			ElseIf CInt(fcbFieldWithSupplier.SelectedValue) = 0 And CInt(fcbSupplierWithPurchase.SelectedValue) = 0 Then
				.FindBySupplierID = -1
			Else
				.FindBySupplierID = CInt(fcbSupplierWithPurchase.SelectedValue)
			End If
			.FindByMaterialID = CInt(fcbMaterialNameNo.SelectedValue)
			If chkPurchaseClear.Checked = True Then
				.FindByPurchaseClear = PurchaseOrderGrid.eBoolean.Yes
			Else
				.FindByPurchaseClear = PurchaseOrderGrid.eBoolean.No
			End If
			.LoadPurchaseOrder()
			' Selects the last row so the text panel and receive grid follow the last listed
			' order.
			If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
			.ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
			.ViewByMaterialNameNo = fcbMaterialNameNo.Text
		End With
	End Sub
	Private Sub batReload_grdMaterialReceiveByPurchaseID()
		With grdMaterialReceive
			' Any ID of 0 or below is sent as -1 rather than passed through.
			If grdPurchaseOrder.piPurchaseID <= 0 Then
				.FindByPurchaseID = -1
			Else
				.FindByPurchaseID = grdPurchaseOrder.piPurchaseID
			End If
			.LoadMaterialReceive()
			If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
			.TransferToVariable()
		End With
	End Sub
	''' <summary>
	''' bReset makes each control assignment's event skip its reload, so the whole reset ends in a
	''' single reload chain. It must be cleared afterwards or all later filter changes stay silent.
	''' </summary>
	Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
		bReset = True
		chkPurchaseClear.Checked = False
		chkAllSupplier.Checked = False
		fcbFieldWithSupplier.SelectedValue = 0
		fcbSupplierWithPurchase.SelectedValue = 0
		fcbCategoryWithMaterial.SelectedValue = 0
		fcbMaterialNameNo.SelectedValue = 0
		fcbMaterialNameNo.ResetBox()
		With pcbPOPeriod
			.LoadPeriod()
			.Text = MDI.DATA_PERIOD
		End With
		dtePODateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
		dtePODateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

		With pcbETAPeriod
			.LoadPeriod()
			.Text = MDI.DATA_PERIOD
		End With
		dteETADateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
		dteETADateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

		batReload_grdPurchaseOrderByPeriodSupplierMaterialID()
		sbrToText_PurchaseOrderGrid()
		batReload_grdMaterialReceiveByPurchaseID()
		bReset = False
	End Sub
	Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Must follow an order-grid reload or row change so the panel and grid variables match the
	''' current row before receipts are reloaded.
	''' </summary>
	Private Sub sbrToText_PurchaseOrderGrid()
		With grdPurchaseOrder
			.TransferToVariable()
			pnlSupplierNameBranch.Text = clsEagle.譯縮寫("Supplier: ") & .psCompanyNameBranch
		End With
	End Sub
	Private Sub sbrDataGuard()
	End Sub
#End Region

End Class
