' Lets the user filter delivery-order instructions by company field, customer, product category,
' product, date range and invoice-done state, then previews a Crystal report listed by customer,
' by product, or through an optional custom layout. Form_Load sets up the helper classes and
' pickers, restores the saved title and note for the current listing choice, and only then sets
' bNotInitialize so that later change events take effect. The filter controls are read by
' sbrGetSelectString, and btnPreview joins its fs* fragments into one record selection formula.
' sbrDataGuard keeps Preview disabled while the start date is after the end date. Each preview
' saves the title and note under the current listing choice, so switching radio buttons brings
' back that choice's text.
Imports System.IO
Public Class frmDeliveryOrderList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Each fs* fragment is either empty or begins with " AND ", so btnPreview can append all of
    ''' them after its fixed base condition; sbrGetSelectString rebuilds every one of them.
    ''' </summary>
    Private fsSelectByCategoryID As String
    Private fsSelectByFieldID As String
    Private fsSelectByCustomerID As String
    Private fsSelectByProductID As String
    Private fsSelectByPeriod As String
    Private fsSelectByInvoiceDone As String
    ''' <summary>
    ''' Holds the last built formula. In the custom case it is rebuilt only when the custom .rpt
    ''' exists; otherwise the previous value is sent again.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the listing radio button last handled. It picks the btnPreview branch and is part of
    ''' the key for the saved title and note.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Stays False through Form_Load, so the period, date, invoice and radio handlers ignore the
    ''' events raised while controls are filled; it is set True at the end of loading.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' Either reloaded from an .rpt file or replaced by a compiled report class in btnPreview, then
    ''' closed and disposed once the form has closed.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    Private MDI As New mdiBusinessSuite2

    '//////////////////////////////////////////////////////////////
    '//  Changeables must be listed & set here...
    '// @Ordinary Variable will remain inside form
    '// @Changeable always linked to option forms
    '//////////////////////////////////////////////////////////////
    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Must run before sbrApplyConfig and the tooltip scan, because those call clsEagle and clsMDI,
    ''' which get their connection and help-tip settings here.
    ''' </summary>
    Private Sub sbrApplyOption()
        'Get the variable here
        '---------------------------------------------------------------------------------------
        'LIST
        '---------------------------------------------------------------------------------------
        If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryCustom.rpt") Then
            radDeliveryCustom.Visible = True
        End If


        '======================================================================================
        'Classes
        '======================================================================================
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

        '---------------------------------------------------------------------------------------
        'Period
        '---------------------------------------------------------------------------------------
        With pcbPeriod
            ' bNotInitialize is still False here, so setting Text does not copy the period's dates
            ' through the SelectedIndexChanged handler; the pickers are set directly below
            ' instead.
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' Each combo gets its display mode and organization filters before LoadDataSet so that the
    ''' load uses them. The customer list starts filtered with FindByDone No until aynInvoiceDone
    ''' changes it.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCustomerWithDelivery
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With


        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbProductNameNo
            .DisplayField = FieldComboBox.eField.Product
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Product
            .LoadDataSet()
            .ViewOrProductIDZero = True
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' CInt needs the stored selection value to be numeric. This lookup relies on the
            ' connection settings clsEagle received in sbrApplyOption.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With

    End Sub

    ''' <summary>
    ''' Walks only the form's direct children and leaves the descent to sbrScanControl; the ctlForm
    ''' field serves as the loop variable.
    ''' </summary>
    Private Sub sbrControlSetting()
        '先掃區一次, 看哪一個是control, 哪一個是container
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip from help text looked up by form name and control name. It recurses into the
    ''' children only when the control's exact type is listed in clsMDI.ContainerType. Array.IndexOf
    ''' compares Type objects by equality, so a subclass of a listed container is not descended
    ''' into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)

        Dim ctlControl As Control

        '對於任何control, 呈上覆下, 都要先掃()才能看有冇包含有其他control, 若無, 則不掃
        ctlControl = ctlAllControl

        'Setting Tooltip
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlControl.Name)))

        If Array.IndexOf(clsMDI.ContainerType, ctlControl.GetType) >= 0 Then
            ' ctlContainer is a shared field, so nested calls overwrite it, while each For Each
            ' still walks its own collection.
            For Each ctlContainer In ctlControl.Controls
                sbrScanControl(ctlContainer)
            Next
        End If
        ctlControl = Nothing

    End Sub

    ''' <summary>
    ''' The lookup key includes sListBy, so calling this after sListBy changes restores the title
    ''' and note saved for that listing choice.
    ''' </summary>
    Private Sub sbrApplyParameter()
        '載設定值
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores the title and note under keys built from organization, form name, control name and
    ''' sListBy, then writes the whole shared parameter table to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        'TextBox
        'Me.Name, current option setup(if have), IndexObject
        Dim clsNebula As NebulaClassLibrary.NebulaClass

        ' The local only copies the field reference. Setting it to Nothing at the end clears the
        ' local alone; Me.clsNebula is untouched.
        clsNebula = Me.clsNebula

        clsNebula.維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
        clsNebula.維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)

        clsNebula.存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)

        clsNebula = Nothing
    End Sub

    ''' <summary>
    ''' Order matters here. sListBy must be set before sbrApplyParameter. The yes/no list and the
    ''' first fragments are built while bNotInitialize is False, so their change events are ignored.
    ''' sbrDataGuard then sets Preview's initial enabled state.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '「顯示滑鼠停留說明」設定
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        '翻譯表單所有語句
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        sListBy = "radDeliveryByCustomer"
        sbrApplyParameter()

        Me.aynInvoiceDone.LoadAllYesNo()

        sbrGetSelectString()
        Me.bNotInitialize = True
        '讀組織
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
        '進行Data Guard
        sbrDataGuard()

        '進行Setting的動作
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the shared list of open forms.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases whichever report document btnPreview last loaded or created.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Enforces a minimum size of 1016 by 656. Assigning Width or Height raises SizeChanged again,
    ''' and that second call passes both checks.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If

        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        ' Both conditions are evaluated because this uses And, not AndAlso. A numeric field ID
        ' narrows the customer list to that field and resets its selection to 0, which
        ' sbrGetSelectString treats as no customer filter.
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
            With Me.fcbCustomerWithDelivery
                .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                .SelectedValue = 0
            End With

            '進行Data Guard
            sbrDataGuard()

            '進行Setting的動作
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithDelivery.SelectedIndexChanged
        ' Gated on the combo's own NotLoadDataSet flag rather than bNotInitialize. It only
        ' re-checks the Preview state, since the filter itself is read at preview time.
        If IsNumeric(fcbCustomerWithDelivery.SelectedValue) And fcbCustomerWithDelivery.NotLoadDataSet Then
            '進行Data Guard
            sbrDataGuard()

            '進行Setting的動作
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        ' A numeric category ID narrows the product list to that category and resets the product
        ' to 0, which drops the product filter.
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            With Me.fcbProductNameNo
                .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
                .SelectedValue = 0
            End With

            '進行Data Guard
            sbrDataGuard()

            '進行Setting的動作
            sbrVariable()
        End If
    End Sub

    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged
        ' Like the customer handler, this only re-runs the guard; the chosen product is read when
        ' the formula is built.
        If IsNumeric(fcbProductNameNo.SelectedValue) And fcbProductNameNo.NotLoadDataSet Then
            '進行Data Guard
            sbrDataGuard()

            '進行Setting的動作
            sbrVariable()
        End If
    End Sub

    Private Sub aynInvoiceDone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynInvoiceDone.SelectedIndexChanged
        ' Reloads the customer list so it offers only customers matching the chosen invoice-done
        ' state; any text other than "Yes" or "No" loads with FindByDone None. The formula
        ' fragment is built separately from the same text in sbrGetSelectString.
        If Me.bNotInitialize Then
            With fcbCustomerWithDelivery
                Select Case aynInvoiceDone.Text
                    Case "Yes"
                        .FindByDone = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDone = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDone = FieldComboBox.eBoolean.None
                End Select

                .DisplayField = FieldComboBox.eField.CustomerWithDelivery
                .LoadDataSet()
            End With
        End If
    End Sub
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If Me.bNotInitialize Then
            ' Copying the period's bounds into the pickers raises dteDate_ValueChanged for each
            ' one, which may adjust the other picker before the guard runs here.
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            '進行Data Guard
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than Till by moving the other picker: with Till on 10 Mar, setting From
    ''' to 15 Mar moves Till to 15 Mar. That assignment re-enters this handler for dteDateTill,
    ''' which finds the range valid and only runs the guard. Only the date parts are compared.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        'Data Guard 
        If Me.bNotInitialize Then

            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If Me.dteDateFrom.Value.Date > Me.dteDateTill.Value.Date Then
                    Me.dteDateTill.Value = Me.dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If Me.dteDateFrom.Value.Date > Me.dteDateTill.Value.Date Then
                    Me.dteDateFrom.Value = Me.dteDateTill.Value.Date
                End If
            End If

            '進行Data Guard
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' The sender's name is used whatever its Checked state, and this event also fires for the
    ''' button being cleared.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radDeliveryByCustomer.CheckedChanged, radDeliveryByProduct.CheckedChanged, radDeliveryCustom.CheckedChanged
        '載入資料
        If Me.bNotInitialize Then
            '載listby
            sListBy = CType(sender, System.Windows.Forms.RadioButton).Name
            '載入到物件上
            sbrApplyParameter()

        End If
    End Sub

    ''' <summary>
    ''' Only a non-empty new text is applied across the affected controls; leaving it empty or
    ''' cancelling changes nothing. Afterward clsEagle.Translate is reassigned from the shared
    ''' dataset.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim changeLabel As New frmChangeLabel

        With changeLabel

            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                '改變所有這form的字眼
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If

        End With
        changeLabel.Dispose()
    End Sub

    ''' <summary>
    ''' Help for the form itself is loaded first, because the title and note are read from clsEagle
    ''' properties that this load fills.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp

            '讀幫助
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            With .lstStatus.Items
            End With

            .ShowDialog()
        End With
        frmHelp.Dispose()
    End Sub

    ''' <summary>
    ''' The by-customer and by-product branches prefer an organization-specific .rpt file and
    ''' otherwise fall back to a compiled report class. The custom branch acts only when its file
    ''' exists; otherwise the previously loaded report and formula are reused. Both the viewer and
    ''' the report document then receive company, address, period, title, remark and the formula,
    ''' and finally the title and note are saved.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        '建散列表
        Dim htTargetHashtable As New Hashtable


        With crvReportViewer
            '選擇向下功能
            Select Case sListBy
                Case "radDeliveryByCustomer"
                    '選擇是檔案或程式
                    If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryOrderByCustomer.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryOrderByCustomer.rpt")
                    Else
                        ' The old document is closed and disposed before a fresh compiled report
                        ' replaces it. Translation text, fonts, number decimals and object
                        ' settings are assigned to the viewer only on this fallback path.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsDeliveryOrderByCustomer
                        '設定譯法
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        '設定字型
                        htTargetHashtable = clsMDI.換所有報告物件字型(htTargetHashtable, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        '設定數目格式
                        htTargetHashtable = clsMDI.換數目報告物件小數點(htTargetHashtable, rptTargetReport)
                        '設定report object
                        htTargetHashtable = clsEagle.維散列表_報告物件設定(htTargetHashtable, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htTargetHashtable
                    End If

                    '選擇定之
                    sbrGetSelectString()
                    ' With organization 3, field 5 and no customer, category or product, this
                    ' becomes "{DeliveryOrderInstruction.DeliveryInstID}>0 AND
                    ' {DeliveryOrderInstruction.OrganizationID}=3 AND {Company.FieldID} =5",
                    ' followed by the date-range fragment and any invoice fragment.
                    Me.sSelectionFormula = "{DeliveryOrderInstruction.DeliveryInstID}>0 AND {DeliveryOrderInstruction.OrganizationID}=" _
                                            & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID _
                                            & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByInvoiceDone

                Case "radDeliveryByProduct"
                    '選擇是檔案或程式
                    If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryOrderByProduct.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryOrderByProduct.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsDeliveryOrderByProduct
                        '設定譯法
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        '設定字型
                        htTargetHashtable = clsMDI.換所有報告物件字型(htTargetHashtable, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        '設定數目格式
                        htTargetHashtable = clsMDI.換數目報告物件小數點(htTargetHashtable, rptTargetReport)
                        '設定report object
                        htTargetHashtable = clsEagle.維散列表_報告物件設定(htTargetHashtable, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htTargetHashtable
                    End If
                    '選擇定之
                    sbrGetSelectString()
                    Me.sSelectionFormula = "{DeliveryOrderInstruction.DeliveryInstID}>0 AND {DeliveryOrderInstruction.OrganizationID}=" _
                                            & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID _
                                            & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByInvoiceDone

                Case "radDeliveryCustom"
                    ' If the custom file has been removed since the option was shown, nothing is
                    ' loaded here and the formula is not rebuilt.
                    If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryCustom.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsDeliveryCustom.rpt")

                        sbrGetSelectString()
                        Me.sSelectionFormula = "{DeliveryOrderInstruction.DeliveryInstID}>0 AND {DeliveryOrderInstruction.OrganizationID}=" _
                                                & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID _
                                                & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByInvoiceDone
                    End If

            End Select

            '載入報告
            .ReportName = rptTargetReport
            ' The viewer is configured before the document's parameters are set below.
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE)
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            .SelectionFormula = Me.sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' The report must define parameters with these names. The formula is also set directly
            ' on the document, in addition to the viewer.
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        '存參數
        sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CInt turns a selected value of 0 or Nothing into 0, which leaves that filter out. The
    ''' fragments are rebuilt from the current control values on every call, which is why btnPreview
    ''' calls this just before assembling the formula.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbFieldWithCustomer.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithCustomer.SelectedValue)
        End If

        If CInt(fcbCustomerWithDelivery.SelectedValue) = 0 Then
            fsSelectByCustomerID = ""
        Else
            fsSelectByCustomerID = " AND {DeliveryOrderInstruction.CustomerID} =" & CStr(fcbCustomerWithDelivery.SelectedValue)
        End If

        If CInt(fcbCategoryWithProduct.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
        End If

        If CInt(fcbProductNameNo.SelectedValue) = 0 Then
            fsSelectByProductID = ""
        Else
            fsSelectByProductID = " AND {Product.ProductID} =" & CInt(fcbProductNameNo.SelectedValue)
        End If

        ' This fragment is always present and is built from the date parts of both pickers,
        ' converted for the report formula.
        Me.fsSelectByPeriod = " AND {DeliveryOrderInstruction.DeliveryDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)

        'aynInvoiceDone
        Select Case aynInvoiceDone.Text
            ' Compares the displayed text, so only exactly "Yes" or "No" adds a filter; any other
            ' text, including empty, lists both states.
            Case "Yes"
                fsSelectByInvoiceDone = " AND {DeliveryOrder.InvoiceDone} = True "
            Case "No"
                fsSelectByInvoiceDone = " AND {DeliveryOrder.InvoiceDone} = False "
            Case Else
                fsSelectByInvoiceDone = ""
        End Select

    End Sub


    ''' <summary>
    ''' Enables Preview only when From is on or before Till by date; for example, From 5 Mar with
    ''' Till 4 Mar disables it. The combo handlers call this too, though it checks only the dates.
    ''' </summary>
    Private Sub sbrDataGuard()

        '試所有不正確的內容
        'Date
        If Me.dteDateFrom.Value.Date > Me.dteDateTill.Value.Date Then
            Me.btnPreview.Enabled = False
        Else
            Me.btnPreview.Enabled = True
        End If

    End Sub

End Class
