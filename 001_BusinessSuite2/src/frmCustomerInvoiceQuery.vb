''' <summary>
''' Runs a query screen that lists customer invoices in grdCustomerInvoice, filtered by invoice and
''' collection date ranges, a field, a customer, a collection-done flag and an all-customer flag. On
''' load, values from mdiBusinessSuite2 set up the helper objects, the period and date pickers and
''' the filter combos, and the grid loads once. Only after that is bNotInitialize set, which lets
''' the guarded change handlers act. Each filter handler passes the current control values to
''' batReloadView_grdCustomerInvoiceByPeriodCustomerID, which reloads the grid, and then to
''' sbrToText_CustomerInvoiceGrid, which shows the current row's customer in the status panel. The
''' flags bPeriodChange, bFieldSelect and bReset mute handlers that would otherwise fire again while
''' a change is already reloading the view.
''' </summary>
Public Class frmCustomerInvoiceQuery

	''' <summary>
	''' Receives its connection settings in sbrApplyOption and then supplies the grid caption and
	''' status texts through 譯句子 and 譯縮寫, plus the help text read in cmnHelp_Click.
	''' </summary>
	Dim clsEagle As New EagleClass
	Private clsNebula As New NebulaClassLibrary.NebulaClass
	Private clsMDI As New clsMDIClass

	''' <summary>
	''' Stays False until the end of Load, so the period, date, collected and all-customer handlers
	''' ignore the values that setup assigns; the combo handlers check NotLoadDataSet instead.
	''' </summary>
	Private bNotInitialize As Boolean
	''' <summary>
	''' Is True while the period handler copies dates into the four pickers, so each of those four
	''' ValueChanged events skips its own reload; the period handler reloads once afterward.
	''' </summary>
	Private bPeriodChange As Boolean
	''' <summary>
	''' Is True while a field selection rebuilds the customer combo, so the customer combo's
	''' SelectedIndexChanged, raised by that rebuild, does not repeat the same reloads.
	''' </summary>
	Private bFieldSelect As Boolean
	Private bCategorySelect As Boolean
	''' <summary>
	''' Is set when the grid's current cell changes, so the MouseUp that follows skips a second
	''' status refresh; MouseUp and Leave clear it.
	''' </summary>
	Private bCellChange As Boolean
	''' <summary>
	''' Is True for the body of btnReset_Click, so the period, date and all-customer handlers ignore
	''' the reset's assignments and chkCollected_CheckedChanged skips its grid reload; the grid then
	''' loads once at the end of the reset.
	''' </summary>
	Private bReset As Boolean

	''' <summary>
	''' Holds the loop variables for the control scan; each For Each keeps its own enumerator, so a
	''' recursive call that reassigns ctlContainer does not change which control the outer loop
	''' visits next.
	''' </summary>
	Private ctlForm As Control
	Private ctlContainer As Control
	Private MDI As New mdiBusinessSuite2

	''' <summary>
	''' Writes the delivery, invoice and customer combo values into the form title, and only when
	''' mdiBusinessSuite2.DESIGN is set; it is called after each handled change so the title follows
	''' the current selection.
	''' </summary>
	Private Sub sbrVariable()
		If mdiBusinessSuite2.DESIGN Then
			Me.Text = "DelInst: " & CStr(fcbDeliveryNo.SelectedValue) & "InvInst: " & CStr(fcbInvoiceNo.SelectedValue) & "  Cus: " & CStr(fcbCustomerWithInvoice.SelectedValue)
		End If
	End Sub

	''' <summary>
	''' Runs first in Load, before bNotInitialize is True, so the ValueChanged and
	''' SelectedIndexChanged events raised here by loading both period combos and setting the four
	''' pickers to DATA_PERIOD's dates do not reload the grid.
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

		With pcbInvoicePeriod
			.LoadPeriod()
			.Text = mdiBusinessSuite2.DATA_PERIOD
		End With
		dteInvoiceDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
		dteInvoiceDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

		With pcbCollectionPeriod
			.LoadPeriod()
			.Text = mdiBusinessSuite2.DATA_PERIOD
		End With

		dteCollectionDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
		dteCollectionDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
	End Sub

	''' <summary>
	''' Gives every combo its filter properties before LoadDataSet and its View properties after it.
	''' It also gives the grid a starting filter of no collection done, with invoice and collection
	''' dates both inside DATA_PERIOD, which the first reload in Load then overwrites with the
	''' picker values.
	''' </summary>
	Private Sub sbrApplyConfig()

		dteInvoiceDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
		dteInvoiceDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
		dteCollectionDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
		dteCollectionDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

		With fcbFieldWithCustomer
			.DisplayField = FieldComboBox.eField.FieldWithCompany
			.FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
			.FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
			.DisplayField = FieldComboBox.eField.FieldWithCompany
			.LoadDataSet()
		End With

		With fcbCustomerWithInvoice
			.DisplayField = FieldComboBox.eField.CustomerWithInvoice
			.FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
			.FindByDone = FieldComboBox.eBoolean.No
			.DisplayField = FieldComboBox.eField.CustomerWithInvoice
			.LoadDataSet()
			.ViewOrCustomerIDZero = True
		End With

		With fcbDeliveryNo
			.DisplayField = FieldComboBox.eField.DeliveryNo
			.FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
			.FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
			.FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
			.DisplayField = FieldComboBox.eField.DeliveryNo
			.LoadDataSet()
			.ViewOrDeliveryInstIDZero = True
		End With

		With fcbInvoiceNo
			.DisplayField = FieldComboBox.eField.InvoiceNo
			.FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
			.FindByDone = FieldComboBox.eBoolean.No
			.FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
			.FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
			.DisplayField = FieldComboBox.eField.InvoiceNo
			.LoadDataSet()
			.ViewOrInvoiceInstIDZero = True
		End With

		With grdCustomerInvoice
			.ShowColumn = CustomerInvoiceGrid.eGridStyle.CustomerInvoiceQuery_Auto
			.FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
			.FindByCollectionDone = CustomerInvoiceGrid.eBoolean.No
			.FindFromInvoiceDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
			.FindTillInvoiceDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
			.FindFromCollectionDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
			.FindTillCollectionDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
			.FindByPaymentID = -2
			.CaptionText = clsEagle.譯句子("Customer Invoice: ")
			.ShowColumn = CustomerInvoiceGrid.eGridStyle.CustomerInvoiceQuery_Auto
		End With	'Change the caption everytime
	End Sub


	''''''''''''''''''''''''''''''''
	'Display HelpTip and Translate'
	''''''''''''''''''''''''''''''''
	Private Sub sbrControlSetting()
		' Walks only the top-level controls; sbrScanControl descends into nested ones.
		For Each ctlForm In Me.Controls
			sbrScanControl(ctlForm)
		Next
	End Sub

	Private Sub sbrScanControl(ByVal ctlAllControl As Control)
		With ctlAllControl
			'Attach tooltip and translate
			ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
			' Check to see if control is is a container...
			If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
				' This control can contain other controls, so call this sub-routine recursively...
				For Each ctlContainer In .Controls
					sbrScanControl(ctlContainer)
				Next
			End If
		End With
	End Sub


	''' <summary>
	''' Runs in this order: sbrApplyConfig reads the period dates and uses clsEagle, so options come
	''' first. The invoice and delivery combos start with ViewByCustomerID -1, the value
	''' batView_fcbInvoiceNo_fcbDeliveryNo_ByCustomer uses when no customer is chosen.
	''' bNotInitialize is set last, so every setup event reaches the guarded handlers while it is
	''' still False.
	''' </summary>
	Private Sub frmCustomerOrderMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		sbrApplyOption()
		sbrApplyConfig() 'Fix the option for the derived classes
		If mdiBusinessSuite2.SHOW_TOOL_TIP Then
			sbrControlSetting()
		End If
		clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

		fcbDeliveryNo.ViewByCustomerID = -1
		fcbInvoiceNo.ViewByCustomerID = -1
		batReloadView_grdCustomerInvoiceByPeriodCustomerID()
		sbrToText_CustomerInvoiceGrid()

		bNotInitialize = True
		sbrVariable()
	End Sub

	Private Sub frmCustomerOrderMonitor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
	End Sub

	Private Sub grdCustomerInvoice_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerInvoice.CurrentCellChanged
		' Acts only while the grid's NotLoadDataSet is True, so cell moves raised with it False do
		' not touch the status text.
		If grdCustomerInvoice.NotLoadDataSet Then
			bCellChange = True
			sbrToText_CustomerInvoiceGrid()
			sbrVariable()
		End If
	End Sub

	Private Sub grdCustomerInvoice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomerInvoice.MouseUp
		' Refreshes the status text on a click that did not move the current cell; when
		' CurrentCellChanged already refreshed it, this skips the refresh.
		If bCellChange Then
		Else
			sbrToText_CustomerInvoiceGrid()
			sbrVariable()
		End If
		bCellChange = False
	End Sub

	Private Sub grdCustomerInvoice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerInvoice.Leave
		bCellChange = False
	End Sub

	Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
		' Needs a numeric value because the handler calls CInt on it. The steps must run in this
		' order: rebuild the customer combo for this field, point the invoice and delivery combos
		' at the resulting customer, reload the grid, then refresh the status text.
		If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
			bFieldSelect = True
			batReloadView_fcbCustomerWithInvoiceByCollectedField()
			batView_fcbInvoiceNo_fcbDeliveryNo_ByCustomer()
			batReloadView_grdCustomerInvoiceByPeriodCustomerID()
			sbrToText_CustomerInvoiceGrid()
			bFieldSelect = False
			sbrVariable()
		End If
	End Sub

	Private Sub fcbCustomerName_SelectedIndexChanged( _
	ByVal sender As Object, _
	ByVal e As System.EventArgs) _
	Handles fcbCustomerWithInvoice.SelectedIndexChanged
		' Skips while bFieldSelect is True, because the field handler that rebuilt this combo
		' already runs the same steps itself.
		If IsNumeric(fcbCustomerWithInvoice.SelectedValue) And fcbCustomerWithInvoice.NotLoadDataSet And Not bFieldSelect Then
			batView_fcbInvoiceNo_fcbDeliveryNo_ByCustomer()
			batReloadView_grdCustomerInvoiceByPeriodCustomerID()
			sbrToText_CustomerInvoiceGrid()
			sbrVariable()
		End If
	End Sub

	Private Sub fcbInvoiceNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbInvoiceNo.SelectedIndexChanged
		If IsNumeric(fcbInvoiceNo.SelectedValue) And fcbInvoiceNo.NotLoadDataSet Then
			' Narrows the rows already loaded in the grid by this invoice without reloading the
			' grid; the delivery handler below works the same way.
			grdCustomerInvoice.ViewByInvoiceInstID = CInt(fcbInvoiceNo.SelectedValue)
			sbrVariable()
		End If
	End Sub

	Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDeliveryNo.SelectedIndexChanged
		If IsNumeric(fcbDeliveryNo.SelectedValue) And fcbDeliveryNo.NotLoadDataSet Then
			grdCustomerInvoice.ViewByDeliveryInstID = CInt(fcbDeliveryNo.SelectedValue)
			sbrVariable()
		End If
	End Sub

	Private Sub pcbPeriod_SelectedIndexChanged( _
	ByVal sender As Object, _
	ByVal e As System.EventArgs) _
	Handles pcbInvoicePeriod.SelectedIndexChanged, pcbCollectionPeriod.SelectedIndexChanged

		' Serves both period combos, and any change copies the dates of both combos into all four
		' pickers.
		If bNotInitialize And Not bReset Then
			bPeriodChange = True
			dteInvoiceDateFrom.Value = pcbInvoicePeriod.pyDateFrom		'Set value to the DateTimePicker
			dteInvoiceDateTill.Value = pcbInvoicePeriod.pyDateTill 	'Set value to the DateTimePicker
			dteCollectionDateFrom.Value = pcbCollectionPeriod.pyDateFrom		'Set value to the DateTimePicker
			dteCollectionDateTill.Value = pcbCollectionPeriod.pyDateTill 	'Set value to the DateTimePicker
			batReloadView_grdCustomerInvoiceByPeriodCustomerID()
			sbrToText_CustomerInvoiceGrid()
			bPeriodChange = False
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Keeps From on or before Till for each pair by moving the other end of the pair whichever
	''' picker moved. For example, with invoice Till on 10 March, setting From to 15 March moves
	''' Till to 15 March. That assignment raises this handler again from inside this call; the inner
	''' call finds the dates equal and reloads, and this call then reloads too.
	''' </summary>
	Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteInvoiceDateFrom.ValueChanged, dteInvoiceDateTill.ValueChanged, dteCollectionDateFrom.ValueChanged, dteCollectionDateTill.ValueChanged
		If bNotInitialize And Not bPeriodChange And Not bReset Then

			' Tells the pickers apart by their Name string, so renaming a picker in the designer
			' stops its clamping.
			If DirectCast(sender, System.Windows.Forms.DateTimePicker).Name = "dteInvoiceDateFrom" Then
				If dteInvoiceDateFrom.Value.Date > dteInvoiceDateTill.Value.Date Then
					dteInvoiceDateTill.Value = dteInvoiceDateFrom.Value.Date
				End If
			End If

			If DirectCast(sender, System.Windows.Forms.DateTimePicker).Name = "dteInvoiceDateTill" Then
				If dteInvoiceDateFrom.Value.Date > dteInvoiceDateTill.Value.Date Then
					dteInvoiceDateFrom.Value = dteInvoiceDateTill.Value.Date
				End If
			End If

			If DirectCast(sender, System.Windows.Forms.DateTimePicker).Name = "dteCollectionDateFrom" Then
				If dteCollectionDateFrom.Value.Date > dteCollectionDateTill.Value.Date Then
					dteCollectionDateTill.Value = dteCollectionDateFrom.Value.Date
				End If
			End If

			If DirectCast(sender, System.Windows.Forms.DateTimePicker).Name = "dteCollectionDateTill" Then
				If dteCollectionDateFrom.Value.Date > dteCollectionDateTill.Value.Date Then
					dteCollectionDateFrom.Value = dteCollectionDateTill.Value.Date
				End If
			End If

			batReloadView_grdCustomerInvoiceByPeriodCustomerID()
			sbrToText_CustomerInvoiceGrid()
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Checks only bNotInitialize, so during a reset it still runs. It rebuilds the customer combo
	''' with the matching done flag, sets the delivery combo's customer view to -1, reloads the
	''' invoice combo with the same done flag and then points both number combos at the current
	''' customer.
	''' </summary>
	Private Sub chkCollected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCollectionDone.CheckedChanged
		If bNotInitialize Then
			batReloadView_fcbCustomerWithInvoiceByCollectedField()
			fcbDeliveryNo.ViewByCustomerID = -1
			With fcbInvoiceNo
				If chkCollectionDone.Checked Then
					.FindByDone = FieldComboBox.eBoolean.Yes
				Else
					.FindByDone = FieldComboBox.eBoolean.No
				End If
				.DisplayField = FieldComboBox.eField.InvoiceNo
				.LoadDataSet()
			End With
			batView_fcbInvoiceNo_fcbDeliveryNo_ByCustomer()
			' Leaves the grid reload during a reset to the end of btnReset_Click.
			If bReset Then
			Else
				batReloadView_grdCustomerInvoiceByPeriodCustomerID()
				sbrToText_CustomerInvoiceGrid()
			End If
			sbrVariable()
		End If
	End Sub

	Private Sub chkAllCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllCustomer.CheckedChanged
		If bNotInitialize And Not bReset Then
			batReloadView_grdCustomerInvoiceByPeriodCustomerID()
			sbrToText_CustomerInvoiceGrid()
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Applies the dialog's result only when rsNewText is not empty. The affected controls are
	''' changed through 翻譯影響的物件 and clsEagle picks up TRANSLATE_DATASET again. When rbReverse is
	''' set, the grid columns are rebuilt and the whole form is run through 翻譯表格所有物件 again.
	''' </summary>
	Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

		Dim frmChangeLabel As New frmChangeLabel
		With frmChangeLabel
			.rfrmScannedForm = Me
			.ShowDialog()
			If .rsNewText = "" Then
			Else
				clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
				clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
				If .rbReverse Then
					With grdCustomerInvoice
						.ShowColumn = CustomerInvoiceGrid.eGridStyle.CustomerInvoiceQuery_Auto
						clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
					End With
				End If
			End If
			' Is needed because a form shown with ShowDialog is not disposed when it closes, which
			' is also why its rs and rb results can still be read above.
			.Dispose()
		End With
	End Sub

	Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
		Dim frmHelp As New frmHelp
		With frmHelp
			' Must run before psHelpTipTitle and psHelpTipNote are read; it passes the form's Name
			' as both arguments.
			clsEagle.讀幫助(Me.Name, Me.Name)
			.txtHelpTitle.Text = clsEagle.psHelpTipTitle
			.txtHelpNote.Text = clsEagle.psHelpTipNote
			With .lstStatus.Items
			End With
			.ShowDialog()
			.Dispose()
		End With
	End Sub

	''' <summary>
	''' Is called by the field handler, the collected handler and reset. Its final step sets the
	''' selection to value 0 when a field above 0 is chosen, so a new field never keeps an old
	''' customer.
	''' </summary>
	Private Sub batReloadView_fcbCustomerWithInvoiceByCollectedField()
		With fcbCustomerWithInvoice
			If chkCollectionDone.Checked Then
				.FindByDone = FieldComboBox.eBoolean.Yes
			Else
				.FindByDone = FieldComboBox.eBoolean.No
			End If
			.DisplayField = FieldComboBox.eField.CustomerWithInvoice
			.LoadDataSet()
			' Moves the selection only when it is past the first item; an index of 0 or -1 is left
			' as it is.
			If .SelectedIndex > 0 Then .SelectedIndex = 0
			.ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
			If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
		End With
	End Sub

	''' <summary>
	''' Maps customer value 0 to -1 for both combos and passes any other value through, so customer
	''' 57 gives ViewByCustomerID 57. Both combos then have their selection set to value 0.
	''' </summary>
	Private Sub batView_fcbInvoiceNo_fcbDeliveryNo_ByCustomer()
		With fcbInvoiceNo
			If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
				.ViewByCustomerID = -1
			Else
				.ViewByCustomerID = CInt(fcbCustomerWithInvoice.SelectedValue)
			End If
			.SelectedValue = 0
		End With

		With fcbDeliveryNo
			If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
				.ViewByCustomerID = -1
			Else
				.ViewByCustomerID = CInt(fcbCustomerWithInvoice.SelectedValue)
			End If
			.SelectedValue = 0
		End With
	End Sub

	''' <summary>
	''' Chooses the customer filter by this rule: chkAllCustomer checked gives 0; field 0 with
	''' customer 0 gives -1; anything else passes the customer value through. For example, field 3
	''' with customer 0 sends FindByFieldID 3 and FindByCustomerID 0.
	''' </summary>
	Private Sub batReloadView_grdCustomerInvoiceByPeriodCustomerID()
		With grdCustomerInvoice
			.FindFromInvoiceDate = dteInvoiceDateFrom.Value.Date
			.FindTillInvoiceDate = dteInvoiceDateTill.Value.Date

			.FindFromCollectionDate = dteCollectionDateFrom.Value.Date
			.FindTillCollectionDate = dteCollectionDateTill.Value.Date

			.FindByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
			If chkAllCustomer.Checked Then
				.FindByCustomerID = 0
			ElseIf CInt(fcbFieldWithCustomer.SelectedValue) = 0 And CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
				.FindByCustomerID = -1
			Else
				.FindByCustomerID = CInt(fcbCustomerWithInvoice.SelectedValue)
			End If
			If chkCollectionDone.Checked Then
				.FindByCollectionDone = CustomerInvoiceGrid.eBoolean.Yes
			Else
				.FindByCollectionDone = CustomerInvoiceGrid.eBoolean.No
			End If
			.LoadCustomerInvoice()
			' Selects the last row when any rows are visible; an empty result leaves the current
			' row index as it was.
			If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
			.TransferToVariable()

			' Applies the current delivery and invoice selections again to the freshly loaded
			' rows.
			.ViewByDeliveryInstID = CInt(fcbDeliveryNo.SelectedValue)
			.ViewByInvoiceInstID = CInt(fcbInvoiceNo.SelectedValue)
		End With
	End Sub

	''' <summary>
	''' Unchecking chkCollectionDone raises its handler only if it was checked, and that handler
	''' then rebuilds the combos but skips the grid. The field and customer combo handlers do not
	''' check bReset, so setting their values to 0 can run their steps as well. The final reload
	''' uses the restored DATA_PERIOD dates.
	''' </summary>
	Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
		bReset = True
		chkCollectionDone.Checked = False
		chkAllCustomer.Checked = False
		fcbFieldWithCustomer.SelectedValue = 0
		fcbCustomerWithInvoice.SelectedValue = 0
		fcbDeliveryNo.ViewByCustomerID = -1
		fcbInvoiceNo.ViewByCustomerID = -1

		With pcbInvoicePeriod
			.LoadPeriod()
			.Text = mdiBusinessSuite2.DATA_PERIOD
		End With
		dteInvoiceDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
		dteInvoiceDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

		With pcbCollectionPeriod
			.LoadPeriod()
			.Text = mdiBusinessSuite2.DATA_PERIOD
		End With
		dteCollectionDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
		dteCollectionDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

		batReloadView_fcbCustomerWithInvoiceByCollectedField()

		batReloadView_grdCustomerInvoiceByPeriodCustomerID()
		sbrToText_CustomerInvoiceGrid()
		bReset = False
	End Sub

	Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
		' Close still raises Closing, so the form's Name is removed from FORM_OPEN_ARRAYLIST on
		' this path as well.
		Me.Close()
	End Sub

	'Display the current customer in the statusbar
	Private Sub sbrToText_CustomerInvoiceGrid()
		With grdCustomerInvoice
			' Must run first so that psCompanyNameBranch reflects the grid's current row before it
			' is shown in the status panel.
			.TransferToVariable()
			pnlCustomerNameBranch.Text = clsEagle.譯縮寫("Customer: ") & .psCompanyNameBranch
		End With
	End Sub

	Private Sub sbrDataGuard()
	End Sub

End Class
