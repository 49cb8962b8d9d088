''' <summary>
''' Receiving Discrepancy Query: the recorded discrepancy lines filtered by supplier, discrepancy
''' period and cleared state, and below them the chosen line with the return, dispose and
''' replace entries that settled it.
''' </summary>
Public Class frmReceivingDiscrepancyQuery


#Region "Class level variable"
    ''' <summary>
    ''' Configured in sbrApplyOption with the connection settings and the translation dataset; every
    ''' caption, tooltip and help text on this form goes through its 譯句子 or 讀幫助.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Stays False until the Load handler has finished its first reload, and every event handler
    ''' checks it, so the change events raised while the controls are being filled and set up do not
    ''' start reloads of their own.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' bPeriodChange keeps the date handler quiet while the period handler writes both dates;
    ''' bFieldSelect keeps the supplier handler quiet while the field handler resets the supplier
    ''' combo; bCellChange tells MouseUp that CurrentCellChanged already reloaded for this click;
    ''' bReset silences every filter handler while btnReset puts the controls back.
    ''' </summary>
    Private bPeriodChange, bFieldSelect, bCellChange, bReset As Boolean

    Private ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Source of the connection settings, date format, data period and organization ID read during
    ''' setup and reset.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2
#End Region


#Region "Debug purpose"
    ''' <summary>
    ''' Runs only when DESIGN is True: it writes the selected supplier value and the current line's
    ''' piDiscrepancyInstID into the title bar after each reload.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "Sup: " & CStr(fcbSupplierWithDiscrepancy.SelectedValue) & "  DisIID: " & grdReceiveDiscrepancy.piDiscrepancyInstID
        End If
    End Sub
#End Region


#Region "Apply Option/Config to form and menu items"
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

        ' Selection and date events raised from here on are ignored because bNotInitialize is
        ' still False; the period's first and last day become the initial date range.
        With pcbDiscrepancyPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteDiscrepancyDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDiscrepancyDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub
    Private Sub sbrApplyConfig()
        dteDiscrepancyDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteDiscrepancyDateTill.CustomFormat = MDI.FORMAT_DATE

        ' Lists the fields of supplier companies in this organization; choosing one narrows
        ' fcbSupplierWithDiscrepancy through ViewByFieldID in the field handler.
        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        With fcbSupplierWithDiscrepancy
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With grdReceiveDiscrepancy
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancyQuery_Auto
            .FindByBillOrgID = MDI.ORGANIZATION_ID
            ' Only the recorded lines: the entries that settle them carry an instruction ID.
            .FindByReturnInstID = -2
            .FindByDisposeInstID = -2
            .FindByReplaceInstID = -2
            .CaptionText = clsEagle.譯句子("Receive Discrepancy: ")
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancyQuery_Auto
        End With
        ' Only the style and caption are set here; its filters are set for each selected line in
        ' batReload_grdDiscrepancyActionByLine.
        With grdDiscrepancyAction
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancyQuery_Auto
            .CaptionText = clsEagle.譯句子("Discrepancy Action: ")
            .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancyQuery_Auto
        End With
    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Each control's tooltip is the translated help entry for this form's name and the control's
    ''' name; the method calls itself for the children of controls whose type is in ContainerType,
    ''' so nested controls are covered too.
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
    ''' Options run before config, and the main grid is loaded and its current line copied to
    ''' captions before the action grid is loaded from that line, the same order batRefresh uses;
    ''' only after this first load is bNotInitialize set.
    ''' </summary>
    Private Sub frmReceivingDiscrepancyQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP = True Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        batReload_grdReceiveDiscrepancyByPeriodSupplier()
        sbrToText_ReceiveDiscrepancyGrid()
        batReload_grdDiscrepancyActionByLine()

        bNotInitialize = True
        sbrVariable()
    End Sub
    Private Sub frmReceivingDiscrepancyQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
#End Region


#Region "grid"
    ''' <summary>
    ''' Acts only after initialization and when the grid is not in the middle of loading; setting
    ''' bCellChange makes the MouseUp that ends the same click skip a second reload.
    ''' </summary>
    Private Sub grdReceiveDiscrepancy_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.CurrentCellChanged
        If grdReceiveDiscrepancy.NotLoadDataSet = True And bNotInitialize Then
            bCellChange = True
            sbrToText_ReceiveDiscrepancyGrid()
            batReload_grdDiscrepancyActionByLine()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Covers clicks that leave the current cell unchanged. Clicking a new row: CurrentCellChanged
    ''' reloads and sets bCellChange, so MouseUp skips and clears it. Clicking the row already
    ''' current: no cell change, so MouseUp does the reload.
    ''' </summary>
    Private Sub grdReceiveDiscrepancy_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReceiveDiscrepancy.MouseUp
        If bCellChange = False Then
            sbrToText_ReceiveDiscrepancyGrid()
            batReload_grdDiscrepancyActionByLine()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    ''' <summary>
    ''' A cell change made by keyboard sets bCellChange with no MouseUp to clear it; clearing it
    ''' here keeps the next click's MouseUp from being skipped.
    ''' </summary>
    Private Sub grdReceiveDiscrepancy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReceiveDiscrepancy.Leave
        bCellChange = False
    End Sub
#End Region


#Region "combobox"
    ''' <summary>
    ''' Moves the supplier combo back to its first item and narrows it to the chosen field, and for
    ''' a real field (above 0) sets its value to 0. bFieldSelect blocks the supplier handler during
    ''' these changes, so only the single batRefresh below runs, and that one is skipped during a
    ''' reset because btnReset refreshes itself.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet = True And bNotInitialize Then
            bFieldSelect = True
            With fcbSupplierWithDiscrepancy
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            If bReset = False Then batRefresh()
            bFieldSelect = False
        End If
    End Sub
    Private Sub fcbSupplier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithDiscrepancy.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithDiscrepancy.SelectedValue) And fcbSupplierWithDiscrepancy.NotLoadDataSet = True And _
                False = bFieldSelect And False = bReset And bNotInitialize Then
            batRefresh()
        End If
    End Sub
    ''' <summary>
    ''' Writing both dates would run the date handler twice; bPeriodChange suppresses it so the new
    ''' period causes one refresh.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDiscrepancyPeriod.SelectedIndexChanged
        If True = bNotInitialize And False = bReset Then
            bPeriodChange = True
            dteDiscrepancyDateFrom.Value = pcbDiscrepancyPeriod.pyDateFrom
            dteDiscrepancyDateTill.Value = pcbDiscrepancyPeriod.pyDateTill
            batRefresh()
            bPeriodChange = False
        End If
    End Sub
    ''' <summary>
    ''' Example: Till is the 10th and the user sets From to the 15th; Till is moved to the 15th, and
    ''' that change runs this handler again for the Till picker, which finds the range ordered and
    ''' refreshes as well.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDiscrepancyDateFrom.ValueChanged, dteDiscrepancyDateTill.ValueChanged
        If True = bNotInitialize And False = bPeriodChange And False = bReset Then
            ' The other end follows so From never passes Till.
            If DirectCast(sender, DateTimePicker).Name = "dteDiscrepancyDateFrom" Then
                If dteDiscrepancyDateFrom.Value.Date > dteDiscrepancyDateTill.Value.Date Then dteDiscrepancyDateTill.Value = dteDiscrepancyDateFrom.Value.Date
            Else
                If dteDiscrepancyDateFrom.Value.Date > dteDiscrepancyDateTill.Value.Date Then dteDiscrepancyDateFrom.Value = dteDiscrepancyDateTill.Value.Date
            End If
            batRefresh()
        End If
    End Sub
    Private Sub chkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDiscrepancyClear.CheckedChanged, chkAllSupplier.CheckedChanged
        If True = bNotInitialize And False = bReset Then batRefresh()
    End Sub
#End Region


#Region "Context Menu"
    ''' <summary>
    ''' When the dialog returns new text, the affected controls are relabelled and the translation
    ''' dataset is reassigned. With rbReverse the grid column styles are applied again and the whole
    ''' form is retranslated. The dialog is disposed explicitly because a form shown with ShowDialog
    ''' is not disposed when it closes.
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
                    grdReceiveDiscrepancy.ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancyQuery_Auto
                    grdDiscrepancyAction.ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancyQuery_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            ' Loads the help entry keyed on the form name alone; the title and note are then read
            ' from psHelpTipTitle and psHelpTipNote.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region


#Region "subroutine"
    Private Sub batRefresh()
        batReload_grdReceiveDiscrepancyByPeriodSupplier()
        sbrToText_ReceiveDiscrepancyGrid()
        batReload_grdDiscrepancyActionByLine()
        sbrVariable()
    End Sub
    ''' <summary>
    ''' FindBySupplierID, traced: All Supplier unchecked, field 0 and supplier 0 gives -1; field 5
    ''' and supplier 0 gives 0 with FindByFieldID 5; supplier 12 gives 12. The cleared filter always
    ''' gets Yes or No, never a third value.
    ''' </summary>
    Private Sub batReload_grdReceiveDiscrepancyByPeriodSupplier()
        With grdReceiveDiscrepancy
            .FindFromDiscrepancyDate = dteDiscrepancyDateFrom.Value.Date
            .FindTillDiscrepancyDate = dteDiscrepancyDateTill.Value.Date
            .FindByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
            ' All Supplier lists every supplier; with neither field nor supplier chosen, nothing.
            If chkAllSupplier.Checked = True Then
                .FindBySupplierID = 0
            ElseIf CInt(fcbFieldWithSupplier.SelectedValue) = 0 And CInt(fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = CInt(fcbSupplierWithDiscrepancy.SelectedValue)
            End If
            If chkDiscrepancyClear.Checked = True Then
                .FindByDiscrepancyClear = ReceiveDiscrepancyGrid.eBoolean.Yes
            Else
                .FindByDiscrepancyClear = ReceiveDiscrepancyGrid.eBoolean.No
            End If
            .LoadReceiveDiscrepancy()
            ' Selects the last row when any are visible, e.g. 8 rows gives index 7; that row is
            ' what sbrToText_ReceiveDiscrepancyGrid and the action reload then use.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
        End With
    End Sub
    Private Sub batReload_grdDiscrepancyActionByLine()
        With grdDiscrepancyAction
            ' A line ID of 0 or less, as when the main grid is empty, sets all three filters to -2
            ' instead of passing that ID on.
            If grdReceiveDiscrepancy.piDiscrepancyInstID <= 0 Then
                .FindByDiscrepancyInstID = -2
                .FindByReceiveInstID = -2
                .FindByPurchaseID = -2
            Else
                .FindByDiscrepancyInstID = grdReceiveDiscrepancy.piDiscrepancyInstID
                .FindByReceiveInstID = grdReceiveDiscrepancy.piReceiveInstID
                .FindByPurchaseID = grdReceiveDiscrepancy.piPurchaseID
            End If
            .LoadReceiveDiscrepancy()
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .TransferToVariable()
        End With
    End Sub
    ''' <summary>
    ''' bReset stays True until after batRefresh, so each checkbox, combo, period and date
    ''' assignment below runs no handler refresh, and the form reloads exactly once.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        bReset = True
        chkDiscrepancyClear.Checked = False
        chkAllSupplier.Checked = False
        fcbFieldWithSupplier.SelectedValue = 0
        fcbSupplierWithDiscrepancy.SelectedValue = 0
        With pcbDiscrepancyPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteDiscrepancyDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDiscrepancyDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
        batRefresh()
        bReset = False
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the current main-grid line to variables, then puts its company and branch in the main
    ''' caption and its discrepancy number and material in the action caption.
    ''' </summary>
    Private Sub sbrToText_ReceiveDiscrepancyGrid()
        With grdReceiveDiscrepancy
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Receive Discrepancy: ") & .psCompanyNameBranch
            grdDiscrepancyAction.CaptionText = clsEagle.譯句子("Discrepancy Action: ") & .psDiscrepancyNo & "  " & .psMaterialNameNo
        End With
    End Sub
#End Region

End Class
