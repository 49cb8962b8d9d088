''' <summary>
''' Lists supplier bill instructions in a Crystal report, filtered by field, supplier, payment-date
''' range, payment-done state and whether debit notes are included. Form_Load copies connection and
''' decimal settings into the helper objects, fills the combo boxes, restores the saved title and
''' note, builds the filter fragments, and only then sets bNotInitialize so the change handlers
''' start reacting. Those handlers either reload the supplier combo with new criteria or call
''' sbrDataGuard, which enables Preview only while the start date is not after the end date.
''' btnPreview picks a report from sListBy, joins the fragments into one record selection formula
''' for both viewer and report, and saves the title and note.
''' </summary>
Public Class frmSupplierBillList : Inherits System.Windows.Forms.Form
    '***** Variable Declaration ******
    'Form Variable
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass


    ''' <summary>
    ''' Filter fragments rebuilt by sbrGetSelectString; each one is either empty or starts with "
    ''' AND ", so they can be appended to the base condition in any combination.
    ''' </summary>
    Private fsSelectByFieldID, fsSelectBySupplierID, fsSelectByPeriod As String
    Private fsSelectByBillPaymentDone, fsSelectIncludeDebit As String
    ''' <summary>
    ''' Holds the formula built by the last preview; when the custom branch finds no custom file,
    ''' btnPreview leaves it as it was.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked layout radio button; it chooses the report branch in btnPreview and is
    ''' part of the parameter key, so each layout keeps its own saved title and note.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Stays False until the end of Form_Load, so change events raised while controls are being
    ''' filled during load are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean 'Flag
    Private bCustomReport As Boolean '是用原有Form還是用自訂Form
    Private ctlForm, ctlContainer As Control 'Some of the forms control
    ''' <summary>
    ''' Reused across previews; replaced by a built-in lsSupplierBill instance when the organization
    ''' has no report file, and closed and disposed in Form_FormClosed.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument 'Report file (ie .rpt)
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject 'TextObject of a report file
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
    End Sub


    ' ********** Procedure Declaration ***********
    ' Procedure: Form
    ' Procedure: Screen Drawing
    Private Sub sbrApplyOption()
        ' Path is program directory + organization ID padded to two digits + file name, e.g.
        ' organization 3 gives "03lsBillCustom.rpt"; the custom layout is offered only when that
        ' file exists.
        If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsBillCustom.rpt") Then
            radBillCustom.Visible = True
        End If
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
            .MaterialQuantityDecimal = mdiBusinessSuite2.DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = mdiBusinessSuite2.DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = mdiBusinessSuite2.DECIMAL_UNIT_COST
            .UnitPriceDecimal = mdiBusinessSuite2.DECIMAL_UNIT_PRICE
            .PercentDecimal = mdiBusinessSuite2.DECIMAL_PERCENT
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        ' Both pickers start at the boundaries of the current data period.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        With fcbSupplierWithBillDebit
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByBill = FieldComboBox.eBoolean.Yes
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' The report date format is read as an integer option index for this organization
            ' through clsEagle, whose connection settings were set in sbrApplyOption.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With
    End Sub

    Private Sub sbrControlSetting() 'Check the controls belonged to this form and its tooltip.
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    ''' <summary>
    ''' Sets the control's tooltip from its translated help text, then recurses only into controls
    ''' whose type is listed in clsMDI.ContainerType, so nested controls inside panels or group
    ''' boxes also get tooltips.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            'Check all the Object
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                'Detected container control such as panel, groupbox as they are containing object
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        ' Restores control values saved for this organization, form and current layout, so
        ' switching sListBy brings back that layout's own values.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub


    Private Sub sbrSaveParameter()
        With clsNebula
            ' Each key combines organization, form name, control name and sListBy; after both
            ' entries are updated, the whole hashtable is written to PARAMETER_PATH.
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            Call .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ' ***** End of Screen Drawing *****


    ' Procedure: Form Event
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before sbrApplyConfig, which queries an option through clsEagle and therefore
        ' needs the server and credentials set here.
        Call sbrApplyOption()
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()
        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Set before sbrApplyParameter so the values saved for the default by-supplier layout are
        ' the ones restored.
        sListBy = "radBillBySupplier"
        Call sbrApplyParameter()
        aynPaymentDone.LoadAllYesNo()

        ' Builds the filter fragments once from the initial control values.
        sbrGetSelectString()

        ' From here on, the change handlers respond to user edits.
        bNotInitialize = True
        Call clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Keeps the shared open-form list in step with the forms that are open.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Enforces a minimum size of 1016 x 656; resizing inside the handler raises SizeChanged
        ' again, but the second pass finds the size large enough and stops.
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If
        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    ' ***** End of Form Procedure *****

    ' Procedure: Data Screen Procedure
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        ' Both conditions are evaluated because And does not short-circuit. Restricts the supplier
        ' list to the chosen field and resets its selection to 0, which sbrGetSelectString treats
        ' as no supplier filter.
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then
            With fcbSupplierWithBillDebit
                .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
                .SelectedValue = 0
            End With
            sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithBillDebit.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithBillDebit.SelectedValue) And fcbSupplierWithBillDebit.NotLoadDataSet Then
            sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub aynBillDone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynPaymentDone.SelectedIndexChanged
        ' Reloads the supplier list to match the Yes/No choice; any other text clears the done
        ' criterion.
        If bNotInitialize Then
            With fcbSupplierWithBillDebit
                Select Case aynPaymentDone.Text
                    Case "Yes" : .FindByDone = FieldComboBox.eBoolean.Yes
                    Case "No" : .FindByDone = FieldComboBox.eBoolean.No
                    Case Else : .FindByDone = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
                .LoadDataSet()
            End With
        End If
    End Sub

    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize Then
            ' Each assignment raises dteDate_ValueChanged, which keeps the pair ordered while the
            ' second date is still the old one.
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            sbrDataGuard()
        End If
    End Sub

    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize Then
            ' Moving the start past the end drags the end along: start set to the 10th while the
            ' end is the 5th makes the end the 10th. The end branch does the reverse, so editing
            ' one picker never leaves the pair inverted.
            If DirectCast(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If
            If DirectCast(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            sbrDataGuard()
        End If
    End Sub

    Private Sub chkIncludeDebitNote_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeDebitNote.CheckedChanged
        If bNotInitialize Then
            With fcbSupplierWithBillDebit
                ' Checked means bills and debit notes both qualify (no bill criterion); unchecked
                ' limits the list to bills.
                If chkIncludeDebitNote.Checked Then
                    .FindByBill = FieldComboBox.eBoolean.None
                Else
                    .FindByBill = FieldComboBox.eBoolean.Yes
                End If
                .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
                .LoadDataSet()
            End With
        End If
    End Sub

    Private Sub radBillBySupplier_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radBillBySupplier.CheckedChanged, radBillCustom.CheckedChanged
        If bNotInitialize Then
            ' The sender's name becomes the layout key, and the saved values for that layout are
            ' loaded into the form.
            sListBy = DirectCast(sender, RadioButton).Name
            Call sbrApplyParameter()
        End If
    End Sub

    ' ***** End of Data Screen Procedure *****

    ' Procedure: Menu Control
    ' Procedure: Change Label

#Region " Menu Click"
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmLabel As New frmChangeLabel
        With frmLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' Only a non-empty new text applies the label change; clsEagle then picks up the
            ' translation dataset again so later translations include the change.
            Select Case .rsNewText
                Case Is <> "" 'there is an action
                    Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                    clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End Select
            .Dispose()
        End With
    End Sub

    ' End of procedure Change Label


    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpTip As New frmHelp
        With frmHelpTip
            ' Loads help using the form name as both the form and the control key, so the
            ' form-level help text is shown.
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region
    ' End of cmnHelp_Click
    ' ***** End of Menu Control *****

    ' Procedure: Command
    ' Procedure: Preview
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htInstructionAlteration As New Hashtable
        With crvReportViewer
            Select Case sListBy
                Case "radBillBySupplier"
                    ' An organization-specific report file takes precedence and is used as
                    ' designed. Otherwise the built-in report is adjusted: fonts, number decimals,
                    ' stored object settings and the detail section's visibility (hidden when
                    ' chkHideDetail is checked) are collected into one hashtable for the viewer.
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierBill.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierBill.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsSupplierBill
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htInstructionAlteration = clsMDI.換所有報告物件字型(htInstructionAlteration, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htInstructionAlteration = clsMDI.換數目報告物件小數點(htInstructionAlteration, rptTargetReport)
                        htInstructionAlteration = clsEagle.維散列表_報告物件設定(htInstructionAlteration, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        htInstructionAlteration = clsMDI.維散列表_改報告區域設定(htInstructionAlteration, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htInstructionAlteration
                    End If
                    sbrGetSelectString()
                    ' With organization 1, default settings and debit notes excluded, this gives
                    ' "{SupplierBillInstruction.BillInstID}>0 AND
                    ' {SupplierBillInstruction.OrganizationID}=1 AND
                    ' {SupplierBillInstruction.PaymentDate} IN DATETIME … TO DATETIME … AND
                    ' {SupplierBillInstruction.DebitNo} = '' " plus any field, supplier and
                    ' payment-done parts.
                    sSelectionFormula = "{SupplierBillInstruction.BillInstID}>0 AND {SupplierBillInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByPeriod & fsSelectByFieldID & fsSelectBySupplierID & fsSelectByBillPaymentDone & fsSelectIncludeDebit
                Case "radBillCustom"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsBillCustom.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsBillCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{SupplierBillInstruction.BillInstID}>0 AND {SupplierBillInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByPeriod & fsSelectByFieldID & fsSelectBySupplierID & fsSelectByBillPaymentDone & fsSelectIncludeDebit
                    End If
            End Select
            ' The viewer receives the report and its header values; the same values are then set
            ' as report parameters below, and both get the same selection formula.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With
        ' Saves the title and note under the current layout after every preview, whatever report
        ' branch ran.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()
        ' A selected value of 0 means all fields, so no field condition is added.
        If CType(fcbFieldWithSupplier.SelectedValue, Integer) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithSupplier.SelectedValue)
        End If

        If CType(fcbSupplierWithBillDebit.SelectedValue, Integer) = 0 Then
            fsSelectBySupplierID = ""
        Else
            fsSelectBySupplierID = " AND {SupplierBillInstruction.SupplierID} =" & CStr(fcbSupplierWithBillDebit.SelectedValue)
        End If

        ' The period condition is always present; IN … TO gives an inclusive range from the start
        ' date to the end date.
        fsSelectByPeriod = " AND {SupplierBillInstruction.PaymentDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)

        ' Matches the combo's text, so only exactly "Yes" or "No" adds a condition; anything else
        ' means either state.
        Select Case aynPaymentDone.Text
            Case "Yes"
                fsSelectByBillPaymentDone = " AND {SupplierBillInstruction.BillPaymentDone} = True "
            Case "No"
                fsSelectByBillPaymentDone = " AND {SupplierBillInstruction.BillPaymentDone} = False "
            Case Else
                fsSelectByBillPaymentDone = ""
        End Select

        If chkIncludeDebitNote.Checked Then
            fsSelectIncludeDebit = ""
        Else
            ' When debit notes are not included, only rows with an empty DebitNo are selected.
            fsSelectIncludeDebit = " AND {SupplierBillInstruction.DebitNo} = '' "
        End If
    End Sub

    Private Sub sbrDataGuard()
        ' Compares dates only, so two pickers on the same day with different times still enable
        ' Preview.
        If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If
    End Sub
End Class
