' Prints or exports one of four supplier documents raised from receiving discrepancies: the
' discrepancy sheet, a material return, a debit note or a disposal advice. Form_Load connects the
' helper objects, fills the filtered combos and printer list, restores saved settings and
' preselects the ids held in the Friend fields. Picking a supplier refilters the four document
' combos. Picking a document stores that combo's name in sFieldComboBoxName and clears the other
' three. btnPreview routes on that name to one of four sbrPreview methods that build
' rptTargetReport, and btnPrint runs the preview first and then prints or exports. sbrDataGuard
' runs after each change and enables the buttons only when the state allows it.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Crystal = CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.ComponentModel

Imports NebulaClassLibrary

Public Class frmReceivingDiscrepancySheet

    ''' <summary>
    ''' Reads and writes options, instructions, help and translations. Its connection settings are
    ''' filled by sbrApplyOption, so any call on it made before Form_Load has run would have no
    ''' server or database set.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Loop counter, used only while Form_Load copies the installed printers into cbxPrinter.
    ''' </summary>
    Private iPrinterCount As Integer
    ''' <summary>
    ''' Attention text for the chosen document. It is loaded from the instruction on a pick and
    ''' updated as the user edits pncAttention. Only sbrPreviewReceiveDiscrepancy writes it back;
    ''' the return and debit previews pass pncAttention.Text instead.
    ''' </summary>
    Private sAttention As String
    Private htReportObjectSetting As New Hashtable
    Private htReportObjectText As New Hashtable
    ''' <summary>
    ''' Name of the document combo picked last, or "" when none is picked. It selects the preview
    ''' branch, forms part of the title and note keys, names the control whose Text goes into the
    ''' export file name, and gates sbrDataGuard. sbrResetText clears it after a print.
    ''' </summary>
    Private sFieldComboBoxName As String
    ''' <summary>
    ''' bLetterHeadImage comes from the chkLetterHeadImage option. When the hide box is unchecked
    ''' and this is False, each preview still calls 維散列表_隱藏報告箋頭 with True.
    ''' </summary>
    Private bLetterHeadImage, bCustomReport As Boolean
    ''' <summary>
    ''' bNotInitialize turns True partway through Form_Load, so changes raised earlier by
    ''' LoadAllYesNo and LoadPersonName are ignored. bAllYesNoSelect is True only during a filter
    ''' reload. bTitleChanged records any title edit after that point. bDiscrepancyPrint locks the
    ''' buttons and skips the recipient write-back.
    ''' </summary>
    Private bNotInitialize, bAllYesNoSelect, bTitleChanged, bDiscrepancyPrint, bDiscrepancyClearDone As Boolean
    Private ctlForm, ctlContainer As Control
    ''' <summary>
    ''' One ReportDocument, reused for each preview. When no organization file exists, a preview
    ''' closes and disposes it and replaces it with a new typed report. It is closed and disposed
    ''' for the last time in Form_FormClosed.
    ''' </summary>
    Private rptTargetReport As New Crystal.ReportDocument
    Private objReportObject As Crystal.ReportObject
    Private objTextObject As Crystal.TextObject
    Private objFieldObject As Crystal.FieldObject
    Private objBlobFieldObject As Crystal.BlobFieldObject
    Private objLineObject As Crystal.LineObject
    ''' <summary>
    ''' Form_Load reads these ids, so they must be set before the form loads. A document id of 0 or
    ''' less means nothing is preselected in that combo. rbPrinted is cleared at the start of
    ''' btnPrint_Click and set only after a print or export finishes without an exception.
    ''' </summary>
    Friend riSupplierID, riDiscrepancyInstID, riReturnInstID, riDisposeInstID, riDebitInstID As Integer
    ''' <summary>
    ''' A value above 0 fixes the attention person and turns editing off in sbrApplyConfig. A value
    ''' of 0 or less leaves the field open for typing.
    ''' </summary>
    Friend riPersonID As Integer
    Friend rbPrinted As Boolean

    Dim MDI As New mdiBusinessSuite2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs only when DESIGN is set. It writes the current supplier, discrepancy, return, employee,
    ''' organization and printer index into the window caption. Each handler calls it last, so the
    ''' caption always shows the state left by that handler.
    ''' </summary>
    Private Sub sbrVariable()
        'SYSTEM variable
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Sup:" & Me.fcbSupplierWithDiscrepancy.SelectedValue & _
                "   Dis:" & Me.fcbDiscrepancyNo.SelectedValue & _
                "   Ret:" & Me.fcbReturnNo.SelectedValue & _
                "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID & _
                "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID & _
                "  PrtID:" & Me.cbxPrinter.SelectedIndex
        End If
    End Sub


    ''' <summary>
    ''' Copies the shared connection, path and translation settings into clsEagle and clsMDI.
    ''' Form_Load calls this first because sbrApplyConfig and every later data call depend on these
    ''' values.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' The title key is built with an empty combo name here. Each document pick reads the
            ' title again with a key that includes that combo's name.
            Me.txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, ""), "Customer Invoice")
            bLetterHeadImage = .取選擇值("chkLetterHeadImage", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

        ' clsMDI gets the same connection plus the decimal settings and help-tip data, which its
        ' later calls in this form receive from here.
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .MaterialQuantityDecimal = mdiBusinessSuite2.DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = mdiBusinessSuite2.DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = mdiBusinessSuite2.DECIMAL_UNIT_COST
            .UnitPriceDecimal = mdiBusinessSuite2.DECIMAL_UNIT_PRICE
            .PercentDecimal = mdiBusinessSuite2.DECIMAL_PERCENT
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub

    ''' <summary>
    ''' Sets the starting filters for each list, then loads it. Every list is limited to the
    ''' organization and to the start and end dates that 取時期之開始日 and 取時期之結束日 return for DATA_PERIOD.
    ''' Supplier and discrepancy lists also require not cleared. Returns require not printed and not
    ''' cleared, and debit notes require not printed, not done and not billed. Later reloads replace
    ''' the clear and print filters with the yes/no combos.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With Me.fcbSupplierWithDiscrepancy
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .LoadDataSet()
        End With

        With Me.fcbDiscrepancyNo
            .DisplayField = FieldComboBox.eField.DiscrepancyNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DiscrepancyNo
            .LoadDataSet()
        End With

        With Me.fcbReturnNo
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .LoadDataSet()
        End With

        With Me.fcbDebitNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            .FindByDone = FieldComboBox.eBoolean.No
            .FindByBill = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
        End With

        ' Disposal advices get no print, clear or done filter at load time. Only batReload sets a
        ' print filter on them.
        With Me.fcbDisposeNo
            .DisplayField = FieldComboBox.eField.MaterialDisposeNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.MaterialDisposeNo
            .LoadDataSet()
        End With

        ' The attention person must be set before LoadPersonName runs. Editing is allowed only
        ' when no person id was passed in.
        With Me.pncAttention
            .FindByPersonID = Me.riPersonID
            .LoadPersonName()
            If Me.riPersonID <= 0 Then .AllowEdit = True Else .AllowEdit = False
        End With

        ' The viewer gets its own copy of the connection settings, plus the date format stored
        ' under the rfbReportDateFormat|Index option.
        With Me.crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With
    End Sub

    ''' <summary>
    ''' Runs only when SHOW_TOOL_TIP is set. It starts the recursive tooltip pass at each top-level
    ''' control.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the control's tooltip from the translated help text, then descends only into controls
    ''' whose exact type appears in ContainerType, since Array.IndexOf compares Type objects by
    ''' equality. The loop variable is a shared field that each deeper call overwrites. The
    ''' enumerator keeps its own position, so outer loops still reach every child.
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
    ''' Restores this form's last saved control values from PARAMETER_HASHTABLE. It runs on load and
    ''' again after each document pick, once sFieldComboBoxName holds the new combo name.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' The printer entry is saved only when a printer is selected. The note key ends with
    ''' sFieldComboBoxName, so a note typed for fcbReturnNo is kept apart from one for fcbDebitNo.
    ''' The three checkbox keys end with "", so they are shared by all document kinds. The whole
    ''' table is then written to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            If cbxPrinter.SelectedIndex >= 0 Then
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, "", ""), clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            End If
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportNote.Name, sFieldComboBoxName), Me.txtReportNote.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.chkHideLetterhead.Name, ""), Me.chkHideLetterhead.Checked)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.chkShowSignature.Name, ""), Me.chkShowSignature.Checked)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.chkExport.Name, ""), Me.chkExport.Checked)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' Saves the title only after it changed once initialisation finished. The key matches the one
    ''' the pick handlers read, so each document kind keeps its own title.
    ''' </summary>
    Private Sub sbrSaveOption()
        With clsEagle
            If bTitleChanged Then
                .維選擇(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sFieldComboBoxName), Me.txtReportTitle.Text, EagleClass.ePOP.ALL)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order matters here: connections first, then lists, translation, the printer list and saved
    ''' parameters. bNotInitialize is set before the preselection, so attention and title changes
    ''' raised by the preselected picks are tracked.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Each printer name from PrinterSettings.InstalledPrinters is added as text. The order is
        ' the order that collection returns.
        With PrinterSettings.InstalledPrinters
            For iPrinterCount = 0 To .Count - 1
                Me.cbxPrinter.Items.Add(.Item(iPrinterCount))
            Next
        End With

        sbrApplyParameter()
        ' LoadAllYesNo runs while bNotInitialize is still False, so the aynDiscrepancy handlers
        ' skip their reload for these changes.
        Me.aynDiscrepancyPrint.LoadAllYesNo()
        Me.aynDiscrepancyClear.LoadAllYesNo()

        bNotInitialize = True
        ' Setting the supplier raises its handler, which resets the document lists to that
        ' supplier. The document ids are applied afterwards so that reset does not wipe them.
        Me.fcbSupplierWithDiscrepancy.SelectedValue = Me.riSupplierID
        ' A non-positive id sets ViewBySupplierID to -1 instead of choosing an item. The supplier
        ' handler uses -2 when the supplier value is 0; FieldComboBox gives both values their
        ' meaning.
        If Me.riDiscrepancyInstID <= 0 Then Me.fcbDiscrepancyNo.ViewBySupplierID = -1 Else Me.fcbDiscrepancyNo.SelectedValue = Me.riDiscrepancyInstID
        If Me.riReturnInstID <= 0 Then Me.fcbReturnNo.ViewBySupplierID = -1 Else Me.fcbReturnNo.SelectedValue = Me.riReturnInstID
        If Me.riDisposeInstID <= 0 Then Me.fcbDisposeNo.ViewBySupplierID = -1 Else Me.fcbDisposeNo.SelectedValue = Me.riDisposeInstID
        If Me.riDebitInstID <= 0 Then Me.fcbDebitNo.ViewBySupplierID = -1 Else Me.fcbDebitNo.SelectedValue = Me.riDebitInstID
        ' Without a preselected document, sFieldComboBoxName is still "", so both buttons start
        ' disabled.
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes the form's name from the shared open-form list before it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' The report is released only after the form has closed, so a preview on screen keeps its
    ''' document until then.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Acts only on a numeric value and when NotLoadDataSet is True, so values raised during a list
    ''' load are ignored. Each document list is pointed at the supplier, or at -2 for supplier 0,
    ''' and its pick is reset to -1. The guard and caption refresh run even when the condition
    ''' fails.
    ''' </summary>
    Private Sub fcbSupplierWithDiscrepancy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithDiscrepancy.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithDiscrepancy.SelectedValue) And fcbSupplierWithDiscrepancy.NotLoadDataSet Then
            With fcbDiscrepancyNo
                If CInt(fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = fcbSupplierWithDiscrepancy.SelectedValue
                .SelectedValue = -1
            End With
            With fcbReturnNo
                If CInt(fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = fcbSupplierWithDiscrepancy.SelectedValue
                .SelectedValue = -1
            End With
            With fcbDebitNo
                If CInt(fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = fcbSupplierWithDiscrepancy.SelectedValue
                .SelectedValue = -1
            End With
            With fcbDisposeNo
                If CInt(fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = fcbSupplierWithDiscrepancy.SelectedValue
                .SelectedValue = -1
            End With
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub fcbDiscrepancyNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbDiscrepancyNo.SelectedIndexChanged
        ' bAllYesNoSelect is True while batReload_fcbSupplierDiscrepancyNoByPrint_ViewSupplier
        ' reloads and resets the lists, so those resets do not count as a pick. And does not
        ' short-circuit: all three conditions are always evaluated.
        If IsNumeric(fcbDiscrepancyNo.SelectedValue) And Not bAllYesNoSelect And fcbDiscrepancyNo.NotLoadDataSet Then
            ' The name is stored before sbrUnselectOtherFCB runs, because that routine chooses
            ' which combos to zero from it.
            sFieldComboBoxName = fcbDiscrepancyNo.Name
            sbrUnselectOtherFCB(sFieldComboBoxName)
            With clsEagle
                ' Loads the instruction into clsEagle. The pi, ps and pb properties read below are
                ' filled by this call, so the read must come first.
                .讀接收差異指示(fcbDiscrepancyNo.SelectedValue)
                With Me.pncAttention
                    .FindByPersonID = clsEagle.piDiscrepancyPerID
                    .LoadPersonName()
                    sAttention = clsEagle.psDiscrepancyAttention
                    .Text = sAttention
                End With
                ' A discrepancy sheet is never treated as printed, so it can be previewed again.
                ' Its clear state comes from the loaded instruction.
                bDiscrepancyClearDone = .pbDiscrepancyInstClear
                bDiscrepancyPrint = False
                ' The title is read with the same key sbrSaveOption writes, and the translated
                ' "Receive Discrepancy" is passed as the last argument.
                Me.txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sFieldComboBoxName), clsEagle.譯句子("Receive Discrepancy"))
                ' Runs after sFieldComboBoxName changes, so the stored values for this document
                ' kind are applied.
                sbrApplyParameter()
            End With
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub fcbReturnNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbReturnNo.SelectedIndexChanged
        If IsNumeric(fcbReturnNo.SelectedValue) And Not bAllYesNoSelect And fcbReturnNo.NotLoadDataSet Then
            sFieldComboBoxName = fcbReturnNo.Name
            sbrUnselectOtherFCB(sFieldComboBoxName)
            With clsEagle
                ' Return instructions carry their own person, attention text and printed flag.
                .讀材料退還指示(fcbReturnNo.SelectedValue)
                With Me.pncAttention
                    .FindByPersonID = clsEagle.piReturnPerID
                    .LoadPersonName()
                    sAttention = clsEagle.psReturnAttention
                    .Text = sAttention
                End With
                ' A return already marked printed sets bDiscrepancyPrint. sbrDataGuard then
                ' disables preview and print, and the recipient write-back is skipped.
                bDiscrepancyPrint = .pbReturnInstPrint
                bDiscrepancyClearDone = False
                Me.txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sFieldComboBoxName), clsEagle.譯句子("Material Return"))
                sbrApplyParameter()
            End With
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub fcbDebitNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbDebitNo.SelectedIndexChanged
        If IsNumeric(fcbDebitNo.SelectedValue) And Not bAllYesNoSelect And fcbDebitNo.NotLoadDataSet Then
            sFieldComboBoxName = fcbDebitNo.Name
            sbrUnselectOtherFCB(sFieldComboBoxName)
            With clsEagle
                ' Debit notes come from the supplier bill instruction.
                .讀供應商帳單指示(fcbDebitNo.SelectedValue)
                With Me.pncAttention
                    .FindByPersonID = clsEagle.piDebitPerID
                    .LoadPersonName()
                    sAttention = clsEagle.psDebitAttention
                    .Text = sAttention
                End With
                ' The print flag locks the buttons, as it does for returns. The clear flag takes
                ' the bill payment-done state.
                bDiscrepancyPrint = .pbDebitInstPrint
                bDiscrepancyClearDone = .pbBillPaymentDone
                Me.txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sFieldComboBoxName), clsEagle.譯句子("Debit Note"))
                sbrApplyParameter()
            End With
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' No instruction is read for a disposal advice. Attention is blanked and both flags are False,
    ''' so a picked disposal can always be previewed while a supplier is chosen.
    ''' </summary>
    Private Sub fcbDisposeNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbDisposeNo.SelectedIndexChanged
        If IsNumeric(fcbDisposeNo.SelectedValue) And Not bAllYesNoSelect And fcbDisposeNo.NotLoadDataSet Then
            sFieldComboBoxName = fcbDisposeNo.Name
            sbrUnselectOtherFCB(sFieldComboBoxName)
            With clsEagle
                Me.pncAttention.Text = ""
                bDiscrepancyPrint = False
                bDiscrepancyClearDone = False
                Me.txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sFieldComboBoxName), clsEagle.譯句子("Material Disposal Advice"))
                sbrApplyParameter()
            End With
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub
    ''' <summary>
    ''' Handles both typing and list selection. It is ignored before bNotInitialize, so the name
    ''' loaded during setup never reaches sAttention.
    ''' </summary>
    Private Sub pncAttention_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pncAttention.TextChanged, pncAttention.SelectedIndexChanged
        If bNotInitialize Then
            sAttention = Me.pncAttention.Text
        End If
    End Sub
    ''' <summary>
    ''' Any change to the print filter reloads every list. bAllYesNoSelect is held True around the
    ''' reload so the pick resets inside it are not handled as picks.
    ''' </summary>
    Private Sub aynDiscrepancyPrint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aynDiscrepancyPrint.SelectedIndexChanged
        If bNotInitialize Then
            bAllYesNoSelect = True
            batReload_fcbSupplierDiscrepancyNoByPrint_ViewSupplier()
            bAllYesNoSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' The clear filter uses the same reload, so both filters are applied together each time.
    ''' </summary>
    Private Sub aynDiscrepancyClear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aynDiscrepancyClear.SelectedIndexChanged
        If bNotInitialize Then
            bAllYesNoSelect = True
            batReload_fcbSupplierDiscrepancyNoByPrint_ViewSupplier()
            bAllYesNoSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Clears all document picks except the one named in sFieldComboBoxName.
    ''' </summary>
    Private Sub tbcDeliveryOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sbrUnselectOtherFCB(sFieldComboBoxName)
    End Sub

    ''' <summary>
    ''' Programmatic title changes after initialisation also set this flag, including the ones made
    ''' by the pick handlers.
    ''' </summary>
    Private Sub txtReportTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then bTitleChanged = True
    End Sub

    ''' <summary>
    ''' Export mode relabels the button and forces the letterhead to show: the hide box is unchecked
    ''' and locked. Leaving export mode unlocks the box but does not restore its earlier state.
    ''' </summary>
    Private Sub chkExport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExport.CheckedChanged
        If chkExport.Checked Then
            btnPrint.Text = "&Export"
            chkHideLetterhead.Checked = False
            chkHideLetterhead.Enabled = False
        Else
            btnPrint.Text = "&Print"
            chkHideLetterhead.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the label editor on this form. When it returns new text, the affected controls are
    ''' retranslated and clsEagle is given the updated translation data. The dialog is disposed in
    ''' both cases.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmFormNameCtl As New frmChangeLabel
        With frmFormNameCtl
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Reads help with the form name as both keys, then shows the title and note in a modal dialog.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmFormHelp As New frmHelp
        With frmFormHelp

            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Reloads every list from the current yes/no choices. "Yes" and "No" map to Yes and No, and
    ''' any other text, including a blank one, maps to None. Supplier and discrepancy lists use the
    ''' clear choice, while returns, disposals and debit notes use the print choice. The supplier
    ''' list is reloaded first, so the views that follow use its value after the reload.
    ''' </summary>
    Private Sub batReload_fcbSupplierDiscrepancyNoByPrint_ViewSupplier()
        With Me.fcbSupplierWithDiscrepancy
            Select Case aynDiscrepancyClear.Text
                Case "Yes" : .FindByClear = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByClear = FieldComboBox.eBoolean.No
                Case Else : .FindByClear = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.SupplierWithDiscrepancy
            .LoadDataSet()
        End With
        With Me.fcbDiscrepancyNo
            Select Case aynDiscrepancyClear.Text
                Case "Yes" : .FindByClear = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByClear = FieldComboBox.eBoolean.No
                Case Else : .FindByClear = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.DiscrepancyNo
            .LoadDataSet()
            ' CInt(Nothing) is 0, so when no supplier is selected after the reload, the view is
            ' set to -2. Setting -1 then drops any previous pick.
            If CInt(Me.fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = Me.fcbSupplierWithDiscrepancy.SelectedValue
            .SelectedValue = -1
        End With
        With Me.fcbReturnNo
            Select Case aynDiscrepancyPrint.Text
                Case "Yes" : .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByPrint = FieldComboBox.eBoolean.No
                Case Else : .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .LoadDataSet()
            If CInt(Me.fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = Me.fcbSupplierWithDiscrepancy.SelectedValue
            .SelectedValue = -1
        End With
        With Me.fcbDisposeNo
            Select Case aynDiscrepancyPrint.Text
                Case "Yes" : .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByPrint = FieldComboBox.eBoolean.No
                Case Else : .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.MaterialDisposeNo
            .LoadDataSet()
            If CInt(Me.fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = Me.fcbSupplierWithDiscrepancy.SelectedValue
            .SelectedValue = -1
        End With
        With Me.fcbDebitNo
            Select Case aynDiscrepancyPrint.Text
                Case "Yes" : .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByPrint = FieldComboBox.eBoolean.No
                Case Else : .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
            If CInt(Me.fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = Me.fcbSupplierWithDiscrepancy.SelectedValue
            .SelectedValue = -1
        End With
        ' Attention goes back to no person and becomes editable, since no document is picked any
        ' more.
        With Me.pncAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
    End Sub

    ''' <summary>
    ''' Builds the report for the picked document kind. When sFieldComboBoxName is "", no branch
    ''' runs and only the save, guard and caption steps run.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Select Case sFieldComboBoxName
            Case "fcbDiscrepancyNo" : sbrPreviewReceiveDiscrepancy()
            Case "fcbReturnNo" : sbrPreviewDiscrepancyReturn()
            Case "fcbDebitNo" : sbrPreviewDiscrepancyDebitNote()
            Case "fcbDisposeNo" : sbrPreviewDiscrepancyDispose()
        End Select

        sbrSaveOption()
        sbrSaveParameter()
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        rbPrinted = False
        ' Rebuilds rptTargetReport with the current title, note and options before output. Preview
        ' and print are enabled together by sbrDataGuard, so the click is not lost.
        btnPreview.PerformClick()
        Try
            With rptTargetReport
                ' Portrait is set on each run because a reloaded or replaced document starts with
                ' its own settings.
                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
                If chkExport.Checked Then
                    btnPrint.Enabled = False
                    ' The file is DOCUMENT_DIRECTORY plus 檢改檔名 of title, a space and the picked
                    ' combo's Text (sFieldComboBoxName), plus ".pdf". Example: "Receive Discrepancy" and
                    ' "RD01" go in as "Receive Discrepancy RD01". If export throws, the button is
                    ' re-enabled by the sbrDataGuard call after the Try.
                    .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & Me.Controls(sFieldComboBoxName).Text) & ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") & mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & Me.Controls(sFieldComboBoxName).Text) & ".pdf'")
                    btnPrint.Enabled = True
                Else
                    ' Prints one collated copy, pages 1 to 999, on the printer named in
                    ' cbxPrinter.
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    .PrintToPrinter(1, True, 1, 999)
                End If

            End With
            rbPrinted = True

            ' Marked before the reload below, which clears the pick and sFieldComboBoxName.
            Select Case sFieldComboBoxName
                ' Only returns and debit notes are marked printed in the database. Discrepancy
                ' sheets and disposals are not.
                Case "fcbReturnNo" : clsEagle.標材料差異退還指示已列印(fcbReturnNo.SelectedValue, True)
                Case "fcbDebitNo" : clsEagle.標材料差異索款指示已列印(fcbDebitNo.SelectedValue, True)
            End Select

            ' Reloads the discrepancy list so it matches the current filters, keeps the current
            ' supplier view and sets the pick to 0. sbrResetText then clears the attention and the
            ' stored combo name.
            With fcbDiscrepancyNo
                .LoadDataSet()
                If CInt(fcbSupplierWithDiscrepancy.SelectedValue) = 0 Then .ViewBySupplierID = -2 Else .ViewBySupplierID = fcbSupplierWithDiscrepancy.SelectedValue
                .SelectedValue = 0
                sbrResetText()
            End With

            ' Together with the cleared combo name, this keeps both buttons disabled until a new
            ' document is picked.
            bDiscrepancyPrint = True

        Catch ex As Exception
            ' Export or print errors are shown in a message box. rbPrinted stays False, and the
            ' guard below resets the buttons, including the disabled export button.
            MsgBox(ex.Message)
        End Try
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the three combos other than the named one to 0. Any other name, such as "", sets all
    ''' four to 0 and empties the title.
    ''' </summary>
    Private Sub sbrUnselectOtherFCB(ByVal FieldComboBoxName As String)
        Select Case FieldComboBoxName
            Case "fcbDiscrepancyNo"
                Me.fcbReturnNo.SelectedValue = 0
                Me.fcbDebitNo.SelectedValue = 0
                Me.fcbDisposeNo.SelectedValue = 0
            Case "fcbReturnNo"
                Me.fcbDiscrepancyNo.SelectedValue = 0
                Me.fcbDebitNo.SelectedValue = 0
                Me.fcbDisposeNo.SelectedValue = 0
            Case "fcbDebitNo"
                Me.fcbDiscrepancyNo.SelectedValue = 0
                Me.fcbReturnNo.SelectedValue = 0
                Me.fcbDisposeNo.SelectedValue = 0
            Case "fcbDisposeNo"
                Me.fcbDiscrepancyNo.SelectedValue = 0
                Me.fcbReturnNo.SelectedValue = 0
                Me.fcbDebitNo.SelectedValue = 0
            Case Else
                Me.fcbDiscrepancyNo.SelectedValue = 0
                Me.fcbReturnNo.SelectedValue = 0
                Me.fcbDebitNo.SelectedValue = 0
                Me.fcbDisposeNo.SelectedValue = 0
                Me.txtReportTitle.Text = ""
        End Select
    End Sub

    Private Sub sbrPreviewReceiveDiscrepancy()
        ' Before the first print, the recipient is saved from sAttention under the SYSTEM scope.
        If Not bDiscrepancyPrint Then clsEagle.更接收差異指示接收人(Me.fcbDiscrepancyNo.SelectedValue, sAttention, EagleClass.ePOP.SYSTEM)

        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            ' An organization-specific layout is looked up by padding the organization id to two
            ' digits. For example, organization 3 gives EAGLE_PROGRAM_DIRECTORY &
            ' "03shReceiveDiscrepancy.rpt". If that file exists, it is loaded and only the 標誌
            ' settings are added.
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shReceiveDiscrepancy.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shReceiveDiscrepancy.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                ' With no file, the old document is released and the typed report is used. The
                ' translation, font, decimals, 標誌, 箋頭 and per-report settings are built into the
                ' local table, each call returning the updated table.
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shReceiveDiscrepancy
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            ' Hiding the letterhead passes False. Without a letterhead image the call passes True,
            ' and otherwise no call is made. The signature setting follows the checkbox in every
            ' case.
            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            ElseIf Not bLetterHeadImage Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            ' Selects rows for this discrepancy whose ReturnInstID, DisposeInstID and
            ' ReplaceInstID are all 0. For id 57 the formula starts
            ' "{MaterialReceive.DiscrepancyInstID}=57 AND".
            .SelectionFormula = "{MaterialReceive.DiscrepancyInstID}=" & Me.fcbDiscrepancyNo.SelectedValue & " AND {MaterialReceive.ReturnInstID}=0 AND {MaterialReceive.DisposeInstID}=0 AND {MaterialReceive.ReplaceInstID}=0 "
            .CrystalReportSetting()
        End With

        ' btnPrint prints and exports rptTargetReport itself rather than the viewer. The title and
        ' remark parameters and the same selection formula are therefore also set on the document.
        With rptTargetReport
            .SetParameterValue("pfnTitle", Me.txtReportTitle.Text)
            .SetParameterValue("pfnRemark", Me.txtReportNote.Text)
            .RecordSelectionFormula = "{MaterialReceive.DiscrepancyInstID}=" & Me.fcbDiscrepancyNo.SelectedValue & " AND {MaterialReceive.ReturnInstID}=0 AND {MaterialReceive.DisposeInstID}=0 AND {MaterialReceive.ReplaceInstID}=0 "
        End With

        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    Private Sub sbrPreviewDiscrepancyReturn()
        ' Return recipients are written from the current pncAttention text.
        If Not bDiscrepancyPrint Then clsEagle.更材料退還指示接收人(Me.fcbReturnNo.SelectedValue, pncAttention.Text, EagleClass.ePOP.SYSTEM)

        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shDiscrepancyReturn.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shDiscrepancyReturn.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shDiscrepancyReturn
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            ElseIf Not bLetterHeadImage Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            ' One return instruction per report, chosen by ReturnInstID.
            .SelectionFormula = "{MaterialReturnInstruction.ReturnInstID}=" & Me.fcbReturnNo.SelectedValue
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnTitle", Me.txtReportTitle.Text)
            .SetParameterValue("pfnRemark", Me.txtReportNote.Text)
            .RecordSelectionFormula = "{MaterialReturnInstruction.ReturnInstID}=" & Me.fcbReturnNo.SelectedValue
        End With

        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    Private Sub sbrPreviewDiscrepancyDebitNote()
        ' Debit-note recipients are written from the current pncAttention text.
        If Not bDiscrepancyPrint Then clsEagle.更材料索款指示接收人(Me.fcbDebitNo.SelectedValue, pncAttention.Text, EagleClass.ePOP.SYSTEM)

        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shDiscrepancyDebitNote.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shDiscrepancyDebitNote.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shDiscrepancyDebitNote
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            ElseIf Not bLetterHeadImage Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            ' One bill instruction per report, chosen by BillInstID.
            .SelectionFormula = "{SupplierBillInstruction.BillInstID}=" & Me.fcbDebitNo.SelectedValue
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnTitle", Me.txtReportTitle.Text)
            .SetParameterValue("pfnRemark", Me.txtReportNote.Text)
            .RecordSelectionFormula = "{SupplierBillInstruction.BillInstID}=" & Me.fcbDebitNo.SelectedValue
        End With

        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    ''' <summary>
    ''' Builds the disposal advice without any recipient write-back. Its organization file uses the
    ''' rc prefix, for example "03rcDiscrepancyDispose.rpt".
    ''' </summary>
    Private Sub sbrPreviewDiscrepancyDispose()
        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "rcDiscrepancyDispose.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "rcDiscrepancyDispose.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New rcDiscrepancyDispose
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            ElseIf Not bLetterHeadImage Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            ' One disposal instruction per report, chosen by DisposeInstID.
            .SelectionFormula = "{MaterialDisposeInstruction.DisposeInstID}=" & Me.fcbDisposeNo.SelectedValue
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnTitle", Me.txtReportTitle.Text)
            .SetParameterValue("pfnRemark", Me.txtReportNote.Text)
            .RecordSelectionFormula = "{MaterialDisposeInstruction.DisposeInstID}=" & Me.fcbDisposeNo.SelectedValue
        End With

        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    ''' <summary>
    ''' Clears the attention box and the picked combo name. After this, sbrDataGuard disables output
    ''' until the next pick.
    ''' </summary>
    Private Sub sbrResetText()
        pncAttention.ResetText()
        sFieldComboBoxName = ""
    End Sub

    Private Sub sbrDataGuard()
        ' Buttons and attention stay off when no combo is picked, when the supplier value is 0 or
        ' less (an empty selection converts to 0), or when the document is printed. Example:
        ' return picked, supplier 12, not printed, so everything is enabled. All three tests run
        ' because Or does not short-circuit.
        If sFieldComboBoxName = "" Or CInt(Me.fcbSupplierWithDiscrepancy.SelectedValue) <= 0 Or bDiscrepancyPrint Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
            pncAttention.Enabled = False
        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
            pncAttention.Enabled = True
        End If
    End Sub


End Class
