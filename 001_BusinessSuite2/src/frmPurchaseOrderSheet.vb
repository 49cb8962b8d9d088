' Lets the user pick a supplier and one of its purchase instructions, then previews that purchase
' order as a Crystal Reports sheet and prints it to a chosen printer or exports it as a PDF.
' Form_Load applies connection settings and combo filters, fills the printer list and restores
' saved values, then sets bNotInitialize and preselects the supplier and instruction the caller
' put in the Friend fields. Choosing a supplier narrows the instruction list, and choosing an
' instruction loads its attention names and printed flag through clsEagle. The Yes/No filters
' reload both lists. After every such change sbrDataGuard decides whether preview and print are
' enabled.
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Public Class frmPurchaseOrderSheet

#Region " Windows Form Designer generated code "

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass


    ''' <summary>
    ''' Used as the loop counter when Form_Load copies the installed printers into cbxPrinter.
    ''' </summary>
    Private iPrinterCount As Integer
    ''' <summary>
    ''' The three attention strings hold the current text of the matching person controls.
    ''' sbrPreview writes them back to the instruction before it is printed.
    ''' </summary>
    Private sPurchaseAttention As String
    Private sShipAttention As String
    Private sBillAttention As String
    ''' <summary>
    ''' sbrPreview declares a local table with the same name, and that local table is the one it
    ''' fills and hands to the viewer.
    ''' </summary>
    Private htReportObjectSetting As New Hashtable
    Private htReportObjectText As New Hashtable

    ''' <summary>
    ''' Read per organization in sbrApplyOption. When it is False and the hide-letterhead box is
    ''' unchecked, sbrPreview still calls the letterhead hiding routine, passing True.
    ''' </summary>
    Private bLetterHeadImage As Boolean
    ''' <summary>
    ''' Stays False until Form_Load has filled the controls, so the TextChanged and Yes/No handlers
    ''' ignore the events raised while loading.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True only while a Yes/No filter reloads the lists, so fcbPurchaseNo_SelectedIndexChanged
    ''' does not read an instruction in the middle of the reload.
    ''' </summary>
    Private bAllYesNoSelect As Boolean
    ''' <summary>
    ''' Set by title edits made after initialization. sbrSaveOption stores the title only when this
    ''' is set.
    ''' </summary>
    Private bTitleChanged As Boolean
    ''' <summary>
    ''' Taken from the loaded instruction and set after a successful print. While it is True,
    ''' sbrDataGuard locks preview and print and sbrPreview skips updating the attention names.
    ''' </summary>
    Private bPurchaseInstPrint As Boolean

    ''' <summary>
    ''' These two fields are reused as loop variables by the control scan. Each For Each assigns
    ''' them afresh, so the recursion does not disturb the outer loop.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' sbrPreview may replace this with the built-in shPurchaseOrder report. FormClosed closes and
    ''' disposes whichever report is current.
    ''' </summary>
    Private rptTargetReport As New ReportDocument

    Private objReportObject As ReportObject
    Private objTextObject As TextObject
    Private objFieldObject As FieldObject
    Private objBlobFieldObject As BlobFieldObject
    Private objLineObject As LineObject

#End Region

    ''' <summary>
    ''' The caller sets these before showing the form. The supplier and instruction IDs are
    ''' preselected in Form_Load, and the person IDs seed the three attention controls.
    ''' </summary>
    Friend riSupplierID As Integer
    Friend riPurchaseInstID As Integer
    Friend riPurchasePerID As Integer
    Friend riShipPerID As Integer
    Friend riBillPerID As Integer

    Friend rbCalled As Boolean
    ''' <summary>
    ''' Set to False at the start of each print and to True only after printing or exporting
    ''' succeeds, so the caller can tell whether output happened.
    ''' </summary>
    Friend rbPrinted As Boolean

    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Runs only when the DESIGN flag is on. It shows the selected supplier, instruction, employee
    ''' and organization IDs in the caption.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Sup:" & CStr(fcbSupplierWithQuotePurchase.SelectedValue) & _
            "   POInst:" & CStr(fcbPurchaseNo.SelectedValue) & _
            "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID & _
            "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Copies connection and decimal-place settings from the MDI parent into both helper objects.
    ''' Form_Load runs it before sbrApplyConfig, which also queries clsEagle.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' The key is built from the organization, form and title box names. sbrSaveOption
            ' writes with the same 編散列表匙 key, so a saved title is read back here.
            Me.txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, _
                                               .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, _
                                                           Me.Name, _
                                                           txtReportTitle.Name, ""), _
                                                           "Purchase Order")

            Me.bLetterHeadImage = .取選擇值("chkLetterHeadImage", mdiBusinessSuite2.ORGANIZATION_ID)

        End With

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
    ''' The combos are given their filters before LoadDataSet. Suppliers are filtered as at today,
    ''' and instructions are limited to the dates clsNebula derives from DATA_PERIOD.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbSupplierWithQuotePurchase
            .DisplayField = FieldComboBox.eField.SupplierWithQuotePurchase
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDateAsAt = Today
            .DisplayField = FieldComboBox.eField.SupplierWithQuotePurchase
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNoBillPaymentDone
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.PurchaseNoBillPaymentDone
            .LoadDataSet()
            .ViewOrPurchaseInstIDZero = True
        End With

        ' Each attention control is editable only when the caller passed no person. For example,
        ' riPurchasePerID 0 leaves it editable, while 15 loads that person and locks it.
        With pncPurchaseAttention
            .FindByPersonID = Me.riPurchasePerID
            .LoadPersonName()
            If Me.riPurchasePerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With


        With pncShipAttention
            .FindByPersonID = Me.riShipPerID
            .LoadPersonName()
            If Me.riShipPerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With

        With pncBillAttention
            .FindByPersonID = Me.riBillPerID
            .LoadPersonName()
            If Me.riBillPerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With

        ' The viewer gets the same connection as the helpers, plus the organization's chosen
        ' report date format.
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

    End Sub

    ''' <summary>
    ''' Walks the top-level controls. sbrScanControl then recurses into any control whose type is
    ''' listed in clsMDI.ContainerType, so nested controls get tooltips too.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The tooltip text is fetched by form and control name with 載幫助 and passed through
            ' 譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(Me.clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the last used values stored in PARAMETER_HASHTABLE. Form_Load calls it after
    ''' cbxPrinter is filled, so the printer list already exists.
    ''' </summary>
    Private Sub sbrApplyParameter()

        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)

    End Sub

    ''' <summary>
    ''' Stores the printer (only when one is selected), the note and the three check boxes under
    ''' keys of organization, form and control. It then writes the whole table to PARAMETER_PATH.
    ''' sbrPreview calls it, so every preview and print saves these values.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            If cbxPrinter.SelectedIndex >= 0 Then .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                                    clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, "", ""), _
                                    clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                                clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, ""), _
                                                    txtReportNote.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                                clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkHideLetterhead.Name, ""), _
                                                    chkHideLetterhead.Checked)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                    clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkShowSignature.Name, ""), _
                                        chkShowSignature.Checked)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                                clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkExport.Name, ""), _
                                                    chkExport.Checked)

            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With

    End Sub

    ''' <summary>
    ''' Writes the report title back only if the user edited it after load, which keeps the stored
    ''' option untouched otherwise.
    ''' </summary>
    Private Sub sbrSaveOption()
        With clsEagle
            If bTitleChanged Then .維選擇(mdiBusinessSuite2.ORGANIZATION_ID, _
                                           .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, _
                                                       Me.Name, _
                                                       txtReportTitle.Name, ""), _
                                                       txtReportTitle.Text)


        End With

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()
        ' Tooltips are attached only when SHOW_TOOL_TIP is on.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        With Printing.PrinterSettings.InstalledPrinters
            For Me.iPrinterCount = 0 To .Count - 1
                cbxPrinter.Items.Add(.Item(iPrinterCount))
            Next
        End With
        sbrApplyParameter()

        ' The Yes/No lists are loaded while bNotInitialize is still False, so their
        ' SelectedIndexChanged handlers do nothing here.
        aynPurchaseInstClear.LoadAllYesNo()
        aynPurchaseInstPrint.LoadAllYesNo()

        bNotInitialize = True

        ' The supplier is set first because the supplier handler can reset fcbPurchaseNo to -1.
        ' The instruction is therefore chosen after it.
        fcbSupplierWithQuotePurchase.SelectedValue = Me.riSupplierID

        ' With no instruction passed in, the instruction list's supplier view is set to -1.
        If Me.riPurchaseInstID <= 0 Then
            fcbPurchaseNo.ViewBySupplierID = -1
        Else
            fcbPurchaseNo.SelectedValue = Me.riPurchaseInstID
        End If
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    ''' <summary>
    ''' Removes this form's name from FORM_OPEN_ARRAYLIST as it closes.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.rptTargetReport.Close()
        Me.rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' When the supplier is 0 the instruction list gets view -2, otherwise that supplier's ID. Its
    ''' selection is then set to -1 so an instruction from the previous supplier cannot stay
    ''' selected, which makes sbrDataGuard disable printing until a new one is picked.
    ''' </summary>
    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithQuotePurchase.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithQuotePurchase.SelectedValue) And fcbSupplierWithQuotePurchase.NotLoadDataSet Then
            With fcbPurchaseNo
                If CInt(fcbSupplierWithQuotePurchase.SelectedValue) = 0 Then
                    .ViewBySupplierID = -2
                Else
                    .ViewBySupplierID = fcbSupplierWithQuotePurchase.SelectedValue
                End If
                .SelectedValue = -1
            End With
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' 讀採購訂單指示 loads the instruction into clsEagle, whose person IDs, attention texts and printed
    ''' flag are then copied into the three controls and the form's fields.
    ''' </summary>
    Private Sub fcbPurchaseNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPurchaseNo.SelectedIndexChanged
        If IsNumeric(fcbPurchaseNo.SelectedValue) And Not bAllYesNoSelect And fcbPurchaseNo.NotLoadDataSet Then
            With clsEagle
                .讀採購訂單指示(fcbPurchaseNo.SelectedValue)

                With pncPurchaseAttention
                    .FindByPersonID = clsEagle.piPurchasePerID
                    .LoadPersonName()
                    sPurchaseAttention = clsEagle.psPurchaseAttention
                    .Text = sPurchaseAttention
                End With
                With pncShipAttention
                    .FindByPersonID = clsEagle.piShipPerID
                    .LoadPersonName()
                    sShipAttention = clsEagle.psShipAttention
                    .Text = sShipAttention
                End With

                With pncBillAttention
                    .FindByPersonID = clsEagle.piBillPerID
                    .LoadPersonName()
                    Me.sBillAttention = clsEagle.psBillAttention
                    .Text = sBillAttention
                End With

                Me.bPurchaseInstPrint = .pbPurchaseInstPrint

            End With
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Each attention handler listens to both typing and list selection. After initialization it
    ''' keeps the matching string field equal to the control's text.
    ''' </summary>
    Private Sub pncPurchaseAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pncPurchaseAttention.TextChanged, pncPurchaseAttention.SelectedIndexChanged
        If bNotInitialize Then sPurchaseAttention = pncPurchaseAttention.Text
    End Sub

    Private Sub pncShipAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pncShipAttention.TextChanged, pncShipAttention.SelectedIndexChanged
        If bNotInitialize Then sShipAttention = pncShipAttention.Text
    End Sub

    Private Sub pncBillAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pncBillAttention.TextChanged, pncBillAttention.SelectedIndexChanged
        If bNotInitialize Then sBillAttention = pncBillAttention.Text
    End Sub

    ''' <summary>
    ''' Both Yes/No handlers wrap the reload in bAllYesNoSelect. They then run the guard, which
    ''' disables printing because the reload leaves no instruction selected.
    ''' </summary>
    Private Sub aynPurchaseInstPrint_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynPurchaseInstPrint.SelectedIndexChanged
        If bNotInitialize Then
            bAllYesNoSelect = True
            sbrReload_fcbSupplierPurchaseNoByPrintClear_ViewSupplier()
            bAllYesNoSelect = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub aynPurchaseInstClear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynPurchaseInstClear.SelectedIndexChanged
        If bNotInitialize Then
            bAllYesNoSelect = True
            sbrReload_fcbSupplierPurchaseNoByPrintClear_ViewSupplier()
            bAllYesNoSelect = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub txtReportTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then bTitleChanged = True
    End Sub

    ''' <summary>
    ''' Exporting forces the letterhead to show by clearing and disabling the hide box. The button
    ''' caption switches between Export and Print.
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
    ''' When the dialog returns new text, 翻譯影響的物件 applies it to the affected controls.
    ''' clsEagle.Translate is then re-read from TRANSLATE_DATASET so later translations use the
    ''' updated table.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmLabel As New frmChangeLabel

        With frmLabel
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
    ''' Loads the help title and note for this form through clsEagle and shows them in a modal
    ''' frmHelp.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmH As New frmHelp

        With frmH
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
    ''' Both combos get the same filter mapping: the text "Yes" maps to eBoolean.Yes, "No" to No,
    ''' and any other text to None. For example, Print "No" with Clear "Yes" lists unprinted cleared
    ''' instructions. The supplier list then switches to SupplierWithPurchase and the instruction
    ''' list to PurchaseNo.
    ''' </summary>
    Private Sub sbrReload_fcbSupplierPurchaseNoByPrintClear_ViewSupplier()

        With fcbSupplierWithQuotePurchase
            Select Case aynPurchaseInstPrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select

            Select Case aynPurchaseInstClear.Text
                Case "Yes"
                    .FindByClear = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByClear = FieldComboBox.eBoolean.No
                Case Else
                    .FindByClear = FieldComboBox.eBoolean.None
            End Select

            .DisplayField = FieldComboBox.eField.SupplierWithPurchase
            .LoadDataSet()

        End With

        With fcbPurchaseNo
            Select Case aynPurchaseInstPrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select

            Select Case aynPurchaseInstClear.Text
                Case "Yes"
                    .FindByClear = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByClear = FieldComboBox.eBoolean.No
                Case Else
                    .FindByClear = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .LoadDataSet()
            ' Mirrors the supplier handler: supplier 0 gives view -2, and the selection is reset
            ' to -1.
            If CInt(fcbSupplierWithQuotePurchase.SelectedValue) = 0 Then
                .ViewBySupplierID = -2
            Else
                .ViewBySupplierID = fcbSupplierWithQuotePurchase.SelectedValue
            End If

            .SelectedValue = -1
        End With

        ' The attention controls are cleared to person 0 and made editable, since no instruction
        ' is selected after a reload.
        With pncPurchaseAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
        With pncShipAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
        With pncBillAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With

    End Sub

    ''' <summary>
    ''' sbrPreview also saves the title and parameters before the guard refreshes the buttons.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        sbrPreview()
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    ''' <summary>
    ''' sbrPreview prepares rptTargetReport first. Any exception in printing or exporting is shown
    ''' in a message box, and rbPrinted then stays False.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Me.rbPrinted = False
        sbrPreview()

        Try

            With Me.rptTargetReport
                .PrintOptions.PaperOrientation = PaperOrientation.Portrait
                If chkExport.Checked Then
                    btnPrint.Enabled = False
                    ' The file name is the title and the instruction text joined by a space and
                    ' passed through 檢改檔名. For example, "Purchase Order" and "PO123" give that
                    ' joined name with .pdf in DOCUMENT_DIRECTORY.
                    .ExportToDisk(ExportFormatType.PortableDocFormat, mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(Me.txtReportTitle.Text & " " & fcbPurchaseNo.Text) & ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") & mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(Me.txtReportTitle.Text & " " & fcbPurchaseNo.Text) & ".pdf'")
                    btnPrint.Enabled = True

                Else
                    .PrintOptions.PrinterName = Me.cbxPrinter.Text
                    ' Prints one collated copy covering pages 1 to 999.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With
            Me.rbPrinted = True
            ' Only after output succeeds is the instruction marked printed. The lists are then
            ' reloaded, which clears the selection, and bPurchaseInstPrint is set so sbrDataGuard
            ' locks the buttons.
            clsEagle.更採購訂單指示_已列印(fcbPurchaseNo.SelectedValue, True, EagleClass.ePOP.ALL)

            sbrReload_fcbSupplierPurchaseNoByPrintClear_ViewSupplier()

            bPurchaseInstPrint = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    '------------------------------------------------------------------------------------------------------------
    ' SPECIFIC FUNCTION
    '------------------------------------------------------------------------------------------------------------

    Private Sub sbrPreview()

        ' Attention names are written to the instruction only while it is still unprinted.
        If Not bPurchaseInstPrint Then
            clsEagle.更採購訂單指示_接收人(fcbPurchaseNo.SelectedValue, sPurchaseAttention, sShipAttention, pncBillAttention.Text, EagleClass.ePOP.SYSTEM)
        End If

        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer

            ' A per-organization report file takes priority: the organization ID is padded to two
            ' digits, so organization 7 looks for 07shPurchaseOrder.rpt. If the file exists it is
            ' loaded and gets only the 標誌 settings. Otherwise the built-in report is used with
            ' fonts, decimals, letterhead and object settings applied.
            If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shPurchaseOrder.rpt") Then
                Me.rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shPurchaseOrder.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                Me.rptTargetReport.Close()
                Me.rptTargetReport.Dispose()
                Me.rptTargetReport = New shPurchaseOrder

                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            ' A checked hide box calls the letterhead routine with False. An unchecked box without
            ' a letterhead image calls it with True.
            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            Else
                If Not bLetterHeadImage Then htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If

            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting

            .ReportName = Me.rptTargetReport
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            ' Filters to the selected instruction. For example, ID 42 gives
            ' {PurchaseOrder.PurchaseInstID}=42.
            .SelectionFormula = "{PurchaseOrder.PurchaseInstID}=" & CStr(fcbPurchaseNo.SelectedValue)
            .CrystalReportSetting()

        End With

        ' The same title, remark and filter are set on the report document itself, because
        ' btnPrint prints or exports rptTargetReport rather than the viewer.
        With Me.rptTargetReport
            Call .SetParameterValue("pfnTitle", Me.txtReportTitle.Text)
            Call .SetParameterValue("pfnRemark", Me.txtReportNote.Text)
            .RecordSelectionFormula = "{PurchaseOrder.PurchaseInstID}=" & CStr(fcbPurchaseNo.SelectedValue)
        End With

        Call sbrSaveOption()
        Call sbrSaveParameter()

    End Sub

    ''' <summary>
    ''' Disables preview, print and the attention controls when either combo value is 0 or less, or
    ''' when the instruction is already printed. For example, supplier 5 with instruction -1 leaves
    ''' everything disabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        If CInt(fcbPurchaseNo.SelectedValue) <= 0 Or CInt(fcbSupplierWithQuotePurchase.SelectedValue) <= 0 Or bPurchaseInstPrint Then
            Me.btnPreview.Enabled = False
            Me.btnPrint.Enabled = False
            Me.pncPurchaseAttention.Enabled = False
            Me.pncShipAttention.Enabled = False
            Me.pncBillAttention.Enabled = False
        Else
            Me.btnPreview.Enabled = True
            Me.btnPrint.Enabled = True
            Me.pncPurchaseAttention.Enabled = True
            Me.pncShipAttention.Enabled = True
            Me.pncBillAttention.Enabled = True
        End If

    End Sub

End Class
