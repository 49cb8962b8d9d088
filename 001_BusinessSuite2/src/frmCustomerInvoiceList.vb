''' <summary>
''' Lets a user filter customer invoice instructions by customer field, customer, collection-date
''' range and collection-done state, then preview a Crystal report built from those filters.
''' Form_Load copies connection, format and organization settings from the MDI form into the helper
''' classes and controls, restores saved title and note, and builds the first selection fragments.
''' Change handlers keep the combo boxes and date pickers consistent and call sbrDataGuard, which
''' enables preview only while the from-date does not pass the till-date. bNotInitialize keeps the
''' period, date, collection and radio handlers idle until loading ends. btnPreview_Click chooses an
''' organization-specific .rpt file or the built-in report, joins the fragments from
''' sbrGetSelectString into one record selection formula, hands it with header text to viewer and
''' report, and saves title and note.
''' </summary>
Public Class frmCustomerInvoiceList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Each of the four fields is either empty or begins with " AND ". sbrGetSelectString rebuilds
    ''' them, and btnPreview_Click appends them after the fixed organization clause.
    ''' </summary>
    Private fsSelectByFieldID As String
    Private fsSelectByCustomerID As String
    Private fsSelectByPeriod As String
    Private fsSelectByCollectionDone As String

    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked list radio button, set to "radInvoiceByCustomer" on load. It is part of
    ''' each saved parameter key and picks the report branch in btnPreview_Click.
    ''' </summary>
    Private sListBy As String

    Private htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Set True only at the end of load setup. Before that, events raised while controls are filled
    ''' do nothing in the period, date, collection and radio handlers.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean
    ''' <summary>
    ''' Loop variables for sbrControlSetting and sbrScanControl. A nested call overwrites
    ''' ctlContainer, but each For Each assigns it afresh from its own enumerator before use.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Either loaded from an organization .rpt file or replaced by a new lsCustomerInvoice in
    ''' btnPreview_Click. It is closed and disposed when the form closes.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    ''' <summary>
    ''' Source of every connection, format, organization and parameter value read by this form.
    ''' </summary>
    Private MDI As New BusinessSuite2.mdiBusinessSuite2

#Region "Form Setup"

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' The path is plain concatenation, so EAGLE_PROGRAM_DIRECTORY must end with a separator. For
    ''' organization 2, PadLeft gives "02", and the file checked is "02lsInvoiceCustom.rpt".
    ''' </summary>
    Private Sub sbrApplyOption()
        'Because report has been change to ﬁle base format so if different organization has
        'different report, the report ﬁle name that store report must include
        'organization id at the beginning portion of ﬁle name, like 2lsItemList.rpt,
        'so other organization will not accidentally use the report that pre design
        'for other organization. 
        If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsInvoiceCustom.rpt") Then
            ' With no such file, the custom radio keeps its designer visibility.
            radInvoiceCustom.Visible = True
        End If

        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .MaterialQuantityDecimal = MDI.DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = MDI.DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = MDI.DECIMAL_UNIT_COST
            .UnitPriceDecimal = MDI.DECIMAL_UNIT_PRICE
            .PercentDecimal = MDI.DECIMAL_PERCENT
            .CurrencyDecimal = MDI.DECIMAL_CURRENCY
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

        ' LoadPeriod must run before Text is set, or the current data period has no item to match.
        With pcbPeriod
            'donot need to set servername(), database(), userid(), password()
            'they are handle in the property of pcbperiod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With

        ' bNotInitialize is still False here, so these assignments do not trigger date clamping or
        ' the data guard.
        dteDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub

    Private Sub sbrApplyConfig()
        'donot need to set servername(), database(), userid(), password()
        'they are handle in the property of dtp
        dteDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteDateTill.CustomFormat = MDI.FORMAT_DATE

        'donot need to set servername(), database(), userid(), password()
        'they are handle in the property of fcb
        With fcbFieldWithCustomer
            ' Lists the fields of customer companies belonging to the current organization; the
            ' choice later narrows the customer combo.
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        'donot need to set servername(), database(), userid(), password()
        'they are handle in the property of fcb
        With fcbCustomerWithInvoice
            ' The customer list first loads with FindByDone No.
            ' aynCollectionDone_SelectedIndexChanged reloads it with a different done filter.
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        'donot need to set servername(), database(), userid(), password()
        'they are handle in the property of cpt
        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            ' The stored choice is converted with CInt, so it must hold a numeric string.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID))
        End With

    End Sub

    ''' <summary>
    ''' Walks only the form's top-level controls; sbrScanControl descends into containers.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets the help tip for each control. It recurses only into controls whose type is listed in
    ''' clsMDI.ContainerType, so children of other container types get no tip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            'set the tool tips
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            'recursive call to Sub sbrScanControl if control is a container
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With

    End Sub


    ''' <summary>
    ''' Passes the form, the current sListBy and the shared parameter table to clsMDI. It runs on
    ''' load and on each list-radio change, matching the per-list keys written by sbrSaveParameter.
    ''' </summary>
    Private Sub sbrApplyParameter()

        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)

    End Sub

    ''' <summary>
    ''' Stores title and note under keys built from organization, form name, control name and
    ''' sListBy. It then writes the whole parameter table to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()

        With clsNebula
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With

    End Sub

#End Region

#Region "Form Event"

    ''' <summary>
    ''' Order matters. sbrApplyOption fills clsEagle before sbrApplyConfig reads the report date
    ''' format through it, and sListBy must be set before sbrApplyParameter.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

        'configure system
        'database link
        sbrApplyOption()

        'donot need to set servername(), database(), userid(), password()
        'they are handle in the property of fcb
        sbrApplyConfig()

        'Show tool tip
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()

        'Translate form
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        'Apply user parameter
        sListBy = "radInvoiceByCustomer"
        sbrApplyParameter()

        ' Loaded while bNotInitialize is False, so its SelectedIndexChanged does not reload the
        ' customer list during setup.
        aynCollectionDone.LoadAllYesNo()

        ' Builds the filter fragments from the initial control values.
        sbrGetSelectString()

        bNotInitialize = True

        'data validation
        clsEagle.讀組織(MDI.ORGANIZATION_ID)

        'data guard
        sbrDataGuard()

        'Set variable
        sbrVariable()

    End Sub

    ''' <summary>
    ''' Takes this form's name off the MDI's open-form list.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, _
                ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'Remove this form from open form list
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    ''' <summary>
    ''' Releases whichever report document is current at close time.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Enforces a minimum size of 1016 by 656. Resizing raises SizeChanged again, but the check
    ''' then fails and the recursion stops.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles Me.SizeChanged

        If Me.Width < 1016 Then
            Me.Width = 1016
        End If

        If Me.Height < 656 Then
            Me.Height = 656
        End If

    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged

        ' A non-numeric SelectedValue is skipped. A new field narrows the customer list and resets
        ' the customer to 0, which sbrGetSelectString treats as no customer filter.
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then

            With fcbCustomerWithInvoice
                .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                .SelectedValue = 0
            End With

            'data guard
            sbrDataGuard()

            'Set variable
            sbrVariable()

        End If

    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles fcbCustomerWithInvoice.SelectedIndexChanged

        If IsNumeric(fcbCustomerWithInvoice.SelectedValue) And fcbCustomerWithInvoice.NotLoadDataSet Then

            'data guard
            sbrDataGuard()

            'Set variable
            sbrVariable()

        End If

    End Sub

    Private Sub aynOrderClear_SelectedIndexChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles aynCollectionDone.SelectedIndexChanged

        ' Uses the same "Yes"/"No"/other mapping as sbrGetSelectString; any other text loads
        ' customers with FindByDone None.
        If bNotInitialize Then
            With fcbCustomerWithInvoice
                Select Case aynCollectionDone.Text
                    Case "Yes"
                        .FindByDone = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDone = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDone = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.CustomerWithInvoice
                .LoadDataSet()
            End With
        End If

    End Sub

    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged

        ' Assigning the pickers also raises dteDate_ValueChanged, which clamps the range and runs
        ' the data guard again.
        If bNotInitialize Then
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            'data guard
            sbrDataGuard()
        End If
    End Sub

    Private Sub dteDate_ValueChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged

        ' Keeps from ≤ till by moving the other picker. If till is the 10th and from is moved to
        ' the 15th, till becomes the 15th; the second event this raises finds the dates equal and
        ' changes nothing.
        If bNotInitialize Then
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If

            'data guard
            sbrDataGuard()
        End If

    End Sub

    Private Sub radInvoiceByCustomer_CheckedChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles radInvoiceByCustomer.CheckedChanged, radInvoiceCustom.CheckedChanged

        ' Both radios raise this event on a switch, including the one being unchecked. sListBy
        ' takes the sender's name each time, and the saved parameters for that name are reapplied.
        If bNotInitialize Then
            sListBy = CType(sender, RadioButton).Name

            'Apply user parameter
            sbrApplyParameter()
        End If

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmApply As New frmChangeLabel

        With frmApply
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText means the dialog made no change. After a change,
            ' clsEagle.Translate is reassigned so later lookups use the updated dataset.
            If Not .rsNewText = "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET   'after translation refresh translate dataset
            End If

            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmApply As New frmHelp
        Dim ctlObject As Object

        With frmApply
            ' Loads help for this form, using the form name as the control name too, and shows its
            ' title and note.
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            ctlObject = .lstStatus.Items

            .ShowDialog()

            .Dispose()
        End With

    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles btnPreview.Click

        Dim htTextBoxSetting_CallFromOther As New Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radInvoiceByCustomer"
                    ' For organization 2 this looks for "02lsCustomerInvoice.rpt". Without that
                    ' file, the built-in lsCustomerInvoice is used, and the settings table passes
                    ' through each call in turn to get report font, number decimals, saved object
                    ' settings and detail-section visibility.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCustomerInvoice.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCustomerInvoice.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCustomerInvoice

                        'Setting the report log on info for multi language purposes
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)

                        htTextBoxSetting_CallFromOther = clsMDI.換所有報告物件字型(htTextBoxSetting_CallFromOther, rptTargetReport, MDI.FONT_REPORT)
                        htTextBoxSetting_CallFromOther = clsMDI.換數目報告物件小數點(htTextBoxSetting_CallFromOther, rptTargetReport)
                        htTextBoxSetting_CallFromOther = clsEagle.維散列表_報告物件設定(htTextBoxSetting_CallFromOther, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        ' Passing Not chkHideDetail.Checked means a checked box hides secDetail.
                        htTextBoxSetting_CallFromOther = clsMDI.維散列表_改報告區域設定(htTextBoxSetting_CallFromOther, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htTextBoxSetting_CallFromOther
                    End If

                    ' Rebuilds the fragments from the current controls. Example: organization 2,
                    ' field 5, no customer, collection "Yes" gives
                    ' "{CustomerInvoiceInstruction.InvoiceInstID}>0 AND
                    ' {CustomerInvoiceInstruction.OrganizationID}=2", then the date clause, then "
                    ' AND {CustomerInvoiceInstruction.CollectionDone} = True  AND
                    ' {Company.FieldID} =5".
                    sbrGetSelectString()
                    sSelectionFormula = "{CustomerInvoiceInstruction.InvoiceInstID}>0 AND {CustomerInvoiceInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & fsSelectByPeriod & fsSelectByCollectionDone & fsSelectByFieldID & fsSelectByCustomerID
                Case "radInvoiceCustom"
                    ' This branch loads and sets a formula only when the organization's custom
                    ' file exists.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsInvoiceCustom.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsInvoiceCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{CustomerInvoiceInstruction.InvoiceInstID}>0 AND {CustomerInvoiceInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & fsSelectByPeriod & fsSelectByCollectionDone & fsSelectByFieldID & fsSelectByCustomerID
                    End If
            End Select

            ' CrystalReportSetting runs last so it works with all the properties set above.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula

            '-----setup crystal report
            .CrystalReportSetting()

        End With

        ' The same header values and formula are also set directly on the report document as
        ' parameters pfnCompany through pfnRemark.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        'Save the parameter in user home directory
        sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

#End Region

#Region "User Method"
    Private Sub sbrGetSelectString()

        ' A SelectedValue of 0 means no filter, so the fragment is empty.
        If CInt(fcbFieldWithCustomer.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithCustomer.SelectedValue)
        End If

        If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
            fsSelectByCustomerID = ""
        Else
            fsSelectByCustomerID = " AND {CustomerInvoiceInstruction.CustomerID} =" & CStr(fcbCustomerWithInvoice.SelectedValue)
        End If

        ' IN DATETIME … TO DATETIME takes both ends of the range. Each end is the picker's Date,
        ' so its time part is midnight.
        fsSelectByPeriod = " AND {CustomerInvoiceInstruction.CollectionDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)

        ' Any text other than "Yes" or "No" leaves collection state unfiltered.
        Select Case aynCollectionDone.Text
            Case "Yes"
                fsSelectByCollectionDone = " AND {CustomerInvoiceInstruction.CollectionDone} = True "
            Case "No"
                fsSelectByCollectionDone = " AND {CustomerInvoiceInstruction.CollectionDone} = False "
            Case Else
                fsSelectByCollectionDone = ""
        End Select

    End Sub

    ''' <summary>
    ''' Preview is enabled only while from-date ≤ till-date, comparing dates without time.
    ''' </summary>
    Private Sub sbrDataGuard()
        ''''''''''DataGuard 1 check invalid data
        If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If

    End Sub
#End Region

End Class
