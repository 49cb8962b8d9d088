''' <summary>
''' Edits currencies and their dated exchange rates against the local currency, with a currency grid
''' driving a per-currency rate history grid. Load sets up the helpers and both grids, copies the
''' selected rows into the edit controls, and only then sets bNotInitialize so that change events
''' start to count. A grid selection runs sbrToText_CurrencyGrid and then sbrToText_ForexGrid; while
''' they write the controls, bToTextSub keeps the TextChanged handlers from marking the form dirty.
''' Edits, resets and saves end in sbrDataGuard, which enables buttons from iCurrencyID and field
''' validity. Saves go through clsEagle, whose pbSuccess and pi properties are read back before both
''' grids reload, and closing prompts when either dirty flag is set.
''' </summary>
Public Class frmCurrencyForex

	Dim clsEagle As New EagleClass
	Dim clsNebula As New NebulaClassLibrary.NebulaClass
	Dim clsMDI As New clsMDIClass

	''' <summary>
	''' Key string of currency row 0, read once on load; it forms the right side of the "symbol 1 =
	''' local" label.
	''' </summary>
	Dim sLocalCurrencySymbol As String

	''' <summary>
	''' iCurrencyID is the currency in the edit controls; zero or less means an unsaved new currency
	''' (btnNext sets -1), which is how sbrDataGuard picks New mode over Update/Add mode. iRateID is
	''' the selected rate row, and iLastCountryID holds the country across the country editor
	''' dialog.
	''' </summary>
	Dim iCurrencyID As Integer, iLastCountryID As Integer, iRateID As Integer
	''' <summary>
	''' bNotInitialize stays False until Load has filled the controls, so events raised during setup
	''' are ignored. bToTextSub and bReset are raised while code itself writes controls, which
	''' suppresses the dirty flags and sbrDataGuard. bCellChange lets a MouseUp skip a refresh that
	''' CurrentCellChanged has just done.
	''' </summary>
	Dim bNotInitialize As Boolean, bCellChange As Boolean, bReset As Boolean, bToTextSub As Boolean
	''' <summary>
	''' Dirty flags for the currency fields and the rate fields; the Closing handler prompts if
	''' either is set.
	''' </summary>
	Dim bCurrencyChanged As Boolean, bExchangeChanged As Boolean
	''' <summary>
	''' yRateWEFrom is the effective date of the selected rate and is passed as the old date to
	''' correction and deletion. yLastOldRateWEFrom feeds the date picker default in
	''' sbrToText_CurrencyGrid.
	''' </summary>
	Dim yRateWEFrom As Date, yLastOldRateWEFrom As Date
	Dim mbrOkCancel As MsgBoxResult
	Dim mbrYesNo As MsgBoxResult
	Dim ctlForm, ctlContainer As Control
	Dim MDI As New mdiBusinessSuite2

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Only when the design flag is on, shows the current IDs in the title bar; called after each
	''' state change.
	''' </summary>
	Private Sub sbrVariable()
		If mdiBusinessSuite2.DESIGN Then
			Me.Text = "CurID:" & iCurrencyID & "  RatID:" & iRateID
		End If
	End Sub

	''' <summary>
	''' Copies the global connection and translation settings into both helpers, so it has to run
	''' before any helper call made during Load.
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
	End Sub

	''' <summary>
	''' The currency grid lists rates as at today, while the history grid is bounded by the start
	''' and end dates that clsNebula returns for the data period, with FindOrLastRate set.
	''' </summary>
	Private Sub sbrApplyConfig()
		With dteEffectiveDate
			.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
		End With
		With fcbCountryName
			.DisplayField = FieldComboBox.eField.CountryName
			.LoadDataSet()
		End With
		With grdCurrency
			.ShowColumn = CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
			.FindByRateAsAt = Today
			.ShowColumn = CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
		End With
		With grdForex
			.ShowColumn = CurrencyForexGrid.eGridStyle.ForexHistory_Auto
			.FindFromRateWEFrom = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
			.FindTillRateWEFrom = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
			.FindOrLastRate = True
			.ShowColumn = CurrencyForexGrid.eGridStyle.ForexHistory_Auto
		End With
	End Sub

	Private Sub sbrControlSetting()
		For Each ctlForm In Me.Controls
			sbrScanControl(ctlForm)
		Next
	End Sub

	''' <summary>
	''' Recursive: sets each control's tooltip from the translated help text keyed by form name and
	''' control name, and descends only into controls whose exact runtime type appears in
	''' clsMDI.ContainerType, because Array.IndexOf compares types by equality rather than by
	''' inheritance.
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
	''' The currency grid is transferred before the history grid is filtered, because
	''' sbrToText_CurrencyGrid is what sets iCurrencyID. The history is then placed on its last row,
	''' and bNotInitialize is raised before that row is read so that sbrDataGuard can act once the
	''' flags are cleared.
	''' </summary>
	Private Sub frmForexEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		sbrApplyOption()
		sbrApplyConfig()
		If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
		clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

		sLocalCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, 0, EagleClass.eGetString.KEY)
		' txtSymbol is still empty at this point; sbrToText_CurrencyGrid rewrites this label once
		' the symbol is filled.
		infEqualTo.Text = txtSymbol.Text & " 1 = " & sLocalCurrencySymbol
		With grdCurrency
			.LoadCurrencyForex()
		End With
		sbrToText_CurrencyGrid()
		With grdForex
			.FindByCurrencyID = iCurrencyID
			.LoadCurrencyForex()
			If .RowCount > 0 Then .CurrentRowIndex = .RowCount - 1
		End With
		bNotInitialize = True
		sbrToText_ForexGrid()
		bCurrencyChanged = False
		bExchangeChanged = False
		sbrDataGuard()
		sbrVariable()
		numExchangeRate.Focus()
	End Sub

	''' <summary>
	''' Answering No cancels the close; every other path removes this form's name from the list of
	''' open forms.
	''' </summary>
	Private Sub frmForexEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If bCurrencyChanged Or bExchangeChanged Then
			mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
			If mbrYesNo = MsgBoxResult.No Then
				e.Cancel = True
			Else
				mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
			End If
		Else
			mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
		End If
	End Sub

	''' <summary>
	''' NotLoadDataSet skips the events the grid raises while it reloads. bCellChange records that
	''' this refresh already ran, so the MouseUp that follows the same click doesn't repeat it.
	''' </summary>
	Private Sub grdCurrency_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrency.CurrentCellChanged
		If grdCurrency.NotLoadDataSet And bNotInitialize Then
			bCellChange = True
			sbrToText_CurrencyGrid()
			With grdForex
				.FindByCurrencyID = iCurrencyID
				.LoadCurrencyForex()
				.CurrentRowIndex = .RowCount - 1
			End With
			sbrToText_ForexGrid()
			sbrDataGuard()
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Covers clicks on the cell that is already current, where CurrentCellChanged does not fire;
	''' the flag is cleared on every MouseUp.
	''' </summary>
	Private Sub grdCurrency_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCurrency.MouseUp
		If Not bCellChange And bNotInitialize Then
			sbrToText_CurrencyGrid()
			With grdForex
				.FindByCurrencyID = iCurrencyID
				.LoadCurrencyForex()
				.CurrentRowIndex = .RowCount - 1
			End With
			sbrToText_ForexGrid()
			sbrDataGuard()
			sbrVariable()
		End If
		bCellChange = False
	End Sub

	Private Sub grdForex_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdForex.CurrentCellChanged
		If grdForex.NotLoadDataSet And bNotInitialize Then
			bCellChange = True
			sbrToText_ForexGrid()
			sbrDataGuard()
			sbrVariable()
		End If
	End Sub

	Private Sub grdForex_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdForex.MouseUp
		If Not bCellChange And bNotInitialize Then
			sbrToText_ForexGrid()
			sbrDataGuard()
			sbrVariable()
		End If
		bCellChange = False
	End Sub

	''' <summary>
	''' Shared by both grids: clearing the flag on leave means a keyboard cell change with no
	''' MouseUp can't block the refresh on the next click.
	''' </summary>
	Private Sub grdCurrency_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrency.Leave, grdForex.Leave
		bCellChange = False
	End Sub

	''' <summary>
	''' NotSystemChange filters out selections made by code, such as the SelectedValue assignments
	''' in sbrToText_CurrencyGrid.
	''' </summary>
	Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
		If fcbCountryName.NotSystemChange Then
			If Not bReset And Not bToTextSub Then bCurrencyChanged = True
			sbrDataGuard()
			sbrVariable()
		End If
	End Sub

	Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
		Try
			System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Exchange_Rate_Editor")
		Catch ex As Exception
			MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Exchange_Rate_Editor' with other browser")
		End Try
	End Sub

	''' <summary>
	''' Shared by the three currency text boxes; it also keeps the equality label in step with the
	''' symbol as it is typed.
	''' </summary>
	Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged, txtCurrencyName.TextChanged, txtSmallerUnit.TextChanged
		If bNotInitialize And Not bReset And Not bToTextSub Then
			bCurrencyChanged = True
			infEqualTo.Text = txtSymbol.Text & " 1 = " & sLocalCurrencySymbol
			sbrDataGuard()
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Reformats a valid typed rate with the configured exchange rate format; invalid text is left
	''' as typed so IsError can still flag it.
	''' </summary>
	Private Sub numExchangeRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numExchangeRate.LostFocus
		If numExchangeRate.IsNumber Then
			numExchangeRate.Text = Format(CDec(numExchangeRate.Text), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
		End If
	End Sub

	Private Sub fcbCountryName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.TextChanged
		If bNotInitialize And Not bReset And Not bToTextSub Then
			bCurrencyChanged = True
			sbrDataGuard()
			sbrVariable()
		End If
	End Sub

	''' <summary>
	''' Both the rate text and the effective date mark the rate side dirty, so either one enables
	''' Add and Correct through sbrDataGuard.
	''' </summary>
	Private Sub numExchangeRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numExchangeRate.TextChanged, dteEffectiveDate.ValueChanged
		If bNotInitialize And Not bReset And Not bToTextSub Then
			bExchangeChanged = True
			sbrDataGuard()
			sbrVariable()
		End If
	End Sub

	Private Sub dteEffectiveDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
		sbrDataGuard()
		sbrVariable()
	End Sub

	''' <summary>
	''' When the label dialog returns text, the change is applied to the affected controls; in the
	''' reverse case the grid columns are re-set and the whole form is translated again.
	''' </summary>
	Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
		Dim dialog As New frmChangeLabel
		With dialog
			.rfrmScannedForm = Me
			.ShowDialog()
			If .rsNewText <> "" Then
				clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
				clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
				If .rbReverse Then
					grdCurrency.ShowColumn = CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
					grdForex.ShowColumn = CurrencyForexGrid.eGridStyle.ForexHistory_Auto
					clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
				End If
			End If
			.Dispose()
		End With
	End Sub

	''' <summary>
	''' The name and usage status panels are filled only when an existing currency is selected
	''' (iCurrencyID &gt; 0).
	''' </summary>
	Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
		Dim dialog As New frmHelp
		With dialog
			clsEagle.讀幫助(Me.Name, Me.Name)
			.txtHelpTitle.Text = clsEagle.psHelpTipTitle
			.txtHelpNote.Text = clsEagle.psHelpTipNote
			If iCurrencyID > 0 Then
				With .pnlName
					.Text = grdCurrency.psCurrencyName
				End With
				With .pnlStatus1
					If clsEagle.查已使用(EagleClass.eTable.CURRENCY, iCurrencyID) Then
						.Text = clsEagle.譯句子("Currency used")
					Else
						.Text = clsEagle.譯句子("Currency never use")
					End If
					.ToolTipText = clsEagle.譯句子("Can't Remove if used")
				End With
			End If
			.ShowDialog()
			.Dispose()
		End With
	End Sub

	''' <summary>
	''' Reloads the history for the current currency without changing its selected row.
	''' </summary>
	Private Sub batReload_grdForexByCurrency()
		With grdForex
			.FindByCurrencyID = iCurrencyID
			.LoadCurrencyForex()
		End With
	End Sub

	''' <summary>
	''' Clears the form for a new currency: iCurrencyID -1 puts sbrDataGuard into New mode, bReset
	''' stops these resets from raising the dirty flags, and the rate defaults to "1".
	''' </summary>
	Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
		bReset = True
		iCurrencyID = -1 : iRateID = 0 : yRateWEFrom = Today
		txtSymbol.ResetText()
		txtCurrencyName.ResetText()
		txtSmallerUnit.ResetText()
		numExchangeRate.Text = "1"
		dteEffectiveDate.MinDate = #1/1/2000#
		dteEffectiveDate.Value = Today
		fcbCountryName.ResetBox()
		bCurrencyChanged = False
		bExchangeChanged = False
		bReset = False
		sbrDataGuard()
		sbrVariable()
		numExchangeRate.Focus()
	End Sub

	''' <summary>
	''' The typed country is first passed to 增國家; an error is shown but the flow goes on, and the
	''' combo reloads only on success before selecting piCountryID. Then 新貨幣 creates the currency
	''' and its first rate is added under the returned piCurrencyID.
	''' </summary>
	Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
		With fcbCountryName
			Try
				clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
			Catch ex As Exception
				MsgBox(ex.Message)
			End Try
			If clsEagle.pbSuccess Then .LoadDataSet()
			.SelectedValue = clsEagle.piCountryID
		End With
		clsEagle.新貨幣(fcbCountryName.SelectedValue, txtSymbol.Text, txtCurrencyName.Text, txtSmallerUnit.Text, EagleClass.ePOP.ALL)
		If clsEagle.pbSuccess Then
			' The rate is rounded to 10 decimals before saving, e.g. 1.23456789012345 becomes
			' 1.2345678901.
			clsEagle.增兌換(clsEagle.piCurrencyID, Math.Round(CDec(numExchangeRate.Text), 10), dteEffectiveDate.Value.Date, EagleClass.ePOP.ALL)
			If clsEagle.pbSuccess Then
				With grdCurrency
					.LoadCurrencyForex()
					' The VisibleRowCount check prevents an index of -1 on an empty grid;
					' sbrToText_CurrencyGrid then takes iCurrencyID from whichever row is current.
					If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
				End With
				sbrToText_CurrencyGrid()
				With grdForex
					.FindByCurrencyID = iCurrencyID
					.LoadCurrencyForex()
					If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
				End With
				sbrToText_ForexGrid()
				bCurrencyChanged = False
				sbrDataGuard()
				sbrVariable()
				numExchangeRate.Focus()
			End If
		End If
	End Sub

	''' <summary>
	''' Uses the same country step as btnNew, then updates iCurrencyID with 更貨幣. Only
	''' bCurrencyChanged is cleared, so unsaved rate edits still count as changes.
	''' </summary>
	Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
		With fcbCountryName
			Try
				clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
			Catch ex As Exception
				MsgBox(ex.Message)
			End Try
			If clsEagle.pbSuccess Then .LoadDataSet()
			.SelectedValue = clsEagle.piCountryID
		End With
		clsEagle.更貨幣(iCurrencyID, fcbCountryName.SelectedValue, txtSymbol.Text, txtCurrencyName.Text, txtSmallerUnit.Text, EagleClass.ePOP.ALL)
		If clsEagle.pbSuccess Then
			With grdCurrency
				.LoadCurrencyForex()
				' The current RowIndex and the last index are passed to clsNebula.修超出為正整數 to
				' choose the row to reselect after the reload.
				If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
			End With
			sbrToText_CurrencyGrid()
			With grdForex
				.FindByCurrencyID = iCurrencyID
				.LoadCurrencyForex()
				If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
			End With
			sbrToText_ForexGrid()
			bCurrencyChanged = False
			sbrDataGuard()
			sbrVariable()
			grdCurrency.Focus()
		End If
	End Sub

	''' <summary>
	''' Removal is offered only when 查已使用 reports the currency unused. Its rates are deleted first
	''' and the currency only if that succeeded, so a failed rate deletion leaves the currency in
	''' place.
	''' </summary>
	Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
		With clsEagle
			If Not .查已使用(EagleClass.eTable.Currency, iCurrencyID) Then
				mbrOkCancel = MsgBox("'" & grdCurrency.psCurrencyName & .譯句子("' & all its exchange rate will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Currency"))
				If mbrOkCancel = MsgBoxResult.Ok Then
					.除兌換_依貨幣(iCurrencyID, EagleClass.ePOP.All)
					If .pbSuccess Then
						.除貨幣(iCurrencyID, EagleClass.ePOP.All)
						If .pbSuccess Then
							With grdCurrency
								.LoadCurrencyForex()
							End With
							' After the reload, iCurrencyID is read again from the grid's current
							' row, so the history filter that follows uses a currency that still
							' exists.
							sbrToText_CurrencyGrid()
							With grdForex
								.FindByCurrencyID = iCurrencyID
								.LoadCurrencyForex()
								If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
							End With
							sbrToText_ForexGrid()
							bCurrencyChanged = False : bExchangeChanged = False
							sbrDataGuard()
							sbrVariable()
							grdCurrency.Focus()
						End If
					End If
				End If
			Else
				MsgBox(.譯句子("Currency '") & grdCurrency.psCurrencyName & .譯句子("' is used in other table. Remove is not allow."), MsgBoxStyle.OkOnly, .譯句子("Remove Currency"))
			End If
		End With
	End Sub

	''' <summary>
	''' Adds a rate for the current currency from the typed rate and the picker date; only the rate
	''' dirty flag is cleared.
	''' </summary>
	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		clsEagle.增兌換(iCurrencyID, numExchangeRate.Text, dteEffectiveDate.Value.Date, EagleClass.ePOP.ALL)
		If clsEagle.pbSuccess Then
			With grdCurrency
				.LoadCurrencyForex()
				If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
			End With
			sbrToText_CurrencyGrid()
			With grdForex
				.FindByCurrencyID = iCurrencyID
				.LoadCurrencyForex()
				If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
			End With
			sbrToText_ForexGrid()
			bExchangeChanged = False
			sbrDataGuard()
			sbrVariable()
			grdCurrency.Focus()
		End If
	End Sub

	''' <summary>
	''' A corrected date must fall strictly between the rates before and after the selected one,
	''' looked up around yRateWEFrom. A sentinel reply keeps the sentinel as the lower bound, and
	''' for the upper bound it is swapped for a far future date. E.g. neighbours on day 10 and day
	''' 20: day 15 passes, day 10 or 20 fails.
	''' </summary>
	Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
		Dim iPreviousRateID As Integer, iNextRateID As Integer, yPreviousEffDate As Date, yNextEffDate As Date
		With clsEagle
			.讀兌換(EagleClass.eRow.Previous, iCurrencyID, yRateWEFrom)
			iPreviousRateID = .piRateID
			yPreviousEffDate = IIf(.pyRateWEFrom = #1/1/2000#, #1/1/2000#, .pyRateWEFrom)
			.讀兌換(EagleClass.eRow.Next, iCurrencyID, yRateWEFrom)
			iNextRateID = .piRateID
			yNextEffDate = IIf(.pyRateWEFrom = #1/1/2000#, #12/31/2078#, .pyRateWEFrom)
		End With
		If dteEffectiveDate.Value.Date > yPreviousEffDate And dteEffectiveDate.Value.Date < yNextEffDate Then
			' The old date yRateWEFrom goes with the new one so the helper can identify the row
			' being changed.
			clsEagle.改兌換(iRateID, iCurrencyID, numExchangeRate.Text, dteEffectiveDate.Value.Date, yRateWEFrom, EagleClass.ePOP.ALL)
			If clsEagle.pbSuccess Then
				With grdCurrency
					.LoadCurrencyForex()
					If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
				End With
				sbrToText_CurrencyGrid()
				With grdForex
					.FindByCurrencyID = iCurrencyID
					.LoadCurrencyForex()
					If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
				End With
				sbrToText_ForexGrid()
				bExchangeChanged = False
				sbrDataGuard()
				sbrVariable()
				grdCurrency.Focus()
			End If
		Else
			MsgBox(clsEagle.譯句子("Currency '") & grdCurrency.psCurrencyName & "' " & clsEagle.譯句子("Effective Date ") & Format(yRateWEFrom, mdiBusinessSuite2.FORMAT_DATE) & " MUST between " & Format(yPreviousEffDate, mdiBusinessSuite2.FORMAT_DATE) & " and " & Format(yNextEffDate, mdiBusinessSuite2.FORMAT_DATE), MsgBoxStyle.OkCancel, clsEagle.譯句子("Correct Exchange Rate"))
		End If
	End Sub

	''' <summary>
	''' 查唯一兌換 returning True means this is the currency's only rate; blocking that delete keeps each
	''' currency with at least one rate.
	''' </summary>
	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		With clsEagle
			If Not .查唯一兌換(iCurrencyID) Then
				mbrOkCancel = MsgBox(clsEagle.譯句子("Currency '") & grdCurrency.psCurrencyName & "' with " & clsEagle.譯句子("Effective Date ") & yRateWEFrom.Date & " will be deleted permanently!", MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete Exchange Rate"))
				If mbrOkCancel = MsgBoxResult.Ok Then
					clsEagle.刪兌換(iRateID, iCurrencyID, yRateWEFrom, EagleClass.ePOP.ALL)
					If clsEagle.pbSuccess Then
						With grdCurrency
							.LoadCurrencyForex()
							If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
						End With
						sbrToText_CurrencyGrid()
						With grdForex
							.FindByCurrencyID = iCurrencyID
							.LoadCurrencyForex()
							If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
						End With
						sbrToText_ForexGrid()
						bExchangeChanged = False
						sbrDataGuard()
						sbrVariable()
						grdCurrency.Focus()
					End If
				End If
			Else
				MsgBox("Must have at least 1 exchange rate.", MsgBoxStyle.OkOnly, clsEagle.譯句子("Delete Exchange Rate"))
			End If
		End With
	End Sub

	Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
		Me.Close()
	End Sub

	Private Sub btnEditCountryName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click
		' The country is saved first because LoadDataSet repopulates the combo and loses the
		' selection.
		iLastCountryID = fcbCountryName.SelectedValue
		Dim dialog As New frmCommonEditor
		With dialog
			.riIdentity = fcbCountryName.SelectedValue
			.rsFormText = clsEagle.譯句子("Country Editor ")
			.rsColumnName = clsEagle.譯句子("Country")
			.EditColumn = frmCommonEditor.eColumnName.CountryName
			.ShowDialog()
		End With
		If dialog.rbChanged Then
			fcbCountryName.LoadDataSet()
			fcbCountryName.SelectedValue = iLastCountryID
		End If
		dialog.Dispose()
	End Sub

	''' <summary>
	''' Currency data is invalid if the symbol or name is blank after trimming, or if no country is
	''' chosen; the smaller unit may be left empty.
	''' </summary>
	Private Function fxCurrencyDataError() As Boolean
		If Trim(txtSymbol.Text) = "" Or Trim(txtCurrencyName.Text) = "" Or fcbCountryName.IsBlank Then
			fxCurrencyDataError = True
		Else
			fxCurrencyDataError = False
		End If
	End Function

	Private Function fxForexDataError() As Boolean
		If numExchangeRate.IsError Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' bToTextSub is held so that writing these controls raises no dirty flag. The date picker
	''' defaults to today unless the currency's last old rate takes effect after today, in which
	''' case that date is used. bCurrencyChanged is cleared because the controls now match the saved
	''' row.
	''' </summary>
	Private Sub sbrToText_CurrencyGrid()
		bToTextSub = True
		With grdCurrency
			.TransferToVariable()
			.CaptionText = clsEagle.譯句子("Exchange Rate as at ") & Date.Today.Date
			iCurrencyID = .piCurrencyID
			iRateID = .piRateID
			fcbCountryName.SelectedValue = .piCountryID
			txtSymbol.Text = .psSymbol
			txtCurrencyName.Text = .psCurrencyName
			txtSmallerUnit.Text = .psSmallerUnit
			numExchangeRate.Text = Format(.pmExchangeRate, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
			yLastOldRateWEFrom = clsEagle.取最後舊兌換率生效日(iCurrencyID)
			yRateWEFrom = .pyRateWEFrom
			With dteEffectiveDate
				If yLastOldRateWEFrom > Date.Today Then
					.Value = yLastOldRateWEFrom
				Else
					.Value = Date.Today
				End If
			End With
			infEqualTo.Text = txtSymbol.Text & " 1 = " & sLocalCurrencySymbol
		End With
		bCurrencyChanged = False
		bToTextSub = False
	End Sub

	''' <summary>
	''' iRateID is always taken from the history grid, but the other fields only when it has rows,
	''' so an empty history keeps what sbrToText_CurrencyGrid wrote. When the selected row has
	''' pbOldRate set, yLastOldRateWEFrom is reset to the sentinel; the picker then shows the
	''' selected rate's date.
	''' </summary>
	Private Sub sbrToText_ForexGrid()
		bToTextSub = True
		With grdForex
			.TransferToVariable()
			.CaptionText = clsEagle.譯句子("History for ") & .psCurrencyName
			iRateID = .piRateID
			If .VisibleRowCount > 0 Then
				iCurrencyID = .piCurrencyID
				numExchangeRate.Text = Format(.pmExchangeRate, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
				yRateWEFrom = .pyRateWEFrom
				If Not .pbOldRate Then
					yLastOldRateWEFrom = clsEagle.取最後舊兌換率生效日(iCurrencyID)
				Else
					yLastOldRateWEFrom = #1/1/2000#
				End If
				dteEffectiveDate.Value = yRateWEFrom
			End If
		End With
		bExchangeChanged = False
		bToTextSub = False
	End Sub

	''' <summary>
	''' Skipped while code is writing controls or before Load has finished. In New mode only New can
	''' be enabled, and only when both the currency and the rate fields are valid. For an existing
	''' currency, Update needs valid currency fields, Add and Correct need a valid rate, and Remove
	''' and Delete stay on because their handlers run their own checks.
	''' </summary>
	Private Sub sbrDataGuard()
		If Not bToTextSub And Not bReset And bNotInitialize Then
			If iCurrencyID <= 0 Then
				If Not fxCurrencyDataError() And Not fxForexDataError() Then
					btnNew.Enabled = True
				Else
					btnNew.Enabled = False
				End If
				btnUpdate.Enabled = False
				btnRemove.Enabled = False
				btnAdd.Enabled = False
				btnCorrect.Enabled = False
				btnDelete.Enabled = False
			Else
				btnNew.Enabled = False
				If Not fxCurrencyDataError() Then
					btnUpdate.Enabled = True
				Else
					btnUpdate.Enabled = False
				End If
				btnRemove.Enabled = True
				btnAdd.Enabled = Not fxForexDataError()
				btnCorrect.Enabled = Not fxForexDataError()
				btnDelete.Enabled = True
			End If
		End If
	End Sub

End Class
