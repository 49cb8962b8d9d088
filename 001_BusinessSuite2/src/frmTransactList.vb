''' <summary>
''' Lets the user choose an account (or all accounts), a period or date range and a report layout,
''' then previews a transaction listing in the report viewer. Form_Load passes connection and format
''' settings from MDI to the helper objects, fills the controls, restores the saved title and note
''' for the default layout, and only then sets bNotInitialize so the change handlers start reacting.
''' Those handlers keep the From date no later than the Till date and call sbrDataGuard to enable or
''' disable Preview. Preview loads an organization-specific .rpt file if one exists, otherwise a
''' built-in report class, builds the record selection formula from the fragments made by
''' sbrGetSelectString, passes it with the header values to both viewer and report, and then saves
''' the title and note.
''' </summary>
Public Class frmTransactList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim clsEagle As New EagleClass     '建立公用函式庫物件
    Dim clsNebula As New NebulaClassLibrary.NebulaClass '建立公用日期函式庫物件
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' Each fragment is either empty or starts with " AND ", so btnPreview can append both straight
    ''' after the fixed part of the selection formula.
    ''' </summary>
    Dim fsSelectByAccountID As String   '戶口查詢指令
    Dim fsSelectByPeriod As String   '時期查詢指令
    Dim sSelectionFormula As String  '帳表呈現數據之準則
    ''' <summary>
    ''' Holds the Name of the chosen layout radio button; it is the Select Case key in btnPreview
    ''' and part of the key under which title and note are saved.
    ''' </summary>
    Dim sListBy As String   '決定設定值
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load ends, so the period, date and radio handlers ignore the control
    ''' changes made while loading.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCustomReport As Boolean
    Dim ctlForm As Control
    Dim ctlContainer As Control
    ''' <summary>
    ''' A single report document reused across previews; btnPreview replaces it with a built-in
    ''' report object when no layout file exists, and FormClosed closes and disposes it.
    ''' </summary>
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    Dim MDI As New mdiBusinessSuite2

#Region " Code for designated form "
    Private Sub sbrVariable()
    End Sub

    Private Sub sbrApplyOption()
        ' The custom layout is offered only when its file exists; the name is the program
        ' directory, the organization ID padded to two digits, and the report name, so
        ' organization 3 looks for "03lsTransactCustom.rpt".
        If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactCustom.rpt") = True Then
            radTransactCustom.Visible = True
        End If

        ' These helpers are configured here, before sbrApplyConfig and the control scan call into
        ' them.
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

        With pcbPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub '讀選項設定檔
    Private Sub sbrApplyConfig()
        With dteDateFrom
            .CustomFormat = MDI.FORMAT_DATE
        End With
        With dteDateTill
            .CustomFormat = MDI.FORMAT_DATE
        End With

        ' Fills the account list with accounts of the current organization only.
        With fcbAccountWithTransact
            .DisplayField = FieldComboBox.eField.AccountWithTransact
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.AccountWithTransact
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            ' The stored date format choice is converted to an integer index for the viewer.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID))
        End With
    End Sub '設定輸入格式
    Private Sub sbrControlSetting()
        ' Only top-level controls are listed here; sbrScanControl walks down into the nested ones.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub '控制項屬性設定
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Child controls are reached only when the parent's type is in clsMDI.ContainerType;
            ' controls inside any other parent type get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
    Private Sub sbrApplyParameter()
        ' Restores the last saved values for this form and the current layout, so each layout
        ' keeps its own settings.
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)
    End Sub
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' Options must come before config and translation because those use the helpers set up in
    ''' sbrApplyOption.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' Default layout; it has to be set before sbrApplyParameter because the restored values
        ' are keyed by it.
        sListBy = "radTransactByAccount"
        sbrApplyParameter()
        sbrGetSelectString()
        bNotInitialize = True

        clsEagle.讀組織(MDI.ORGANIZATION_ID)
        ' Sets the initial state of the Preview button once loading is done.
        sbrDataGuard()
    End Sub
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Enforces a minimum size; setting Width or Height here raises SizeChanged again, and that
        ' second pass finds the size already in range.
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If
        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    Private Sub fcbBankCodeAccountNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbAccountWithTransact.SelectedIndexChanged
        ' Reacts only when the selected value is numeric and NotLoadDataSet is true, so changes
        ' raised while the list is loading are ignored.
        If IsNumeric(fcbAccountWithTransact.SelectedValue) And fcbAccountWithTransact.NotLoadDataSet Then
            sbrDataGuard()
        End If
    End Sub
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize Then
            ' Each assignment raises dteDate_ValueChanged, which also reruns the range check and
            ' sbrDataGuard.
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            sbrDataGuard()
        End If
    End Sub
    Private Sub dteDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize Then
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                ' Keeps From no later than Till by moving the other picker: if From is moved to
                ' day 15 while Till is day 10, Till becomes day 15. The assignment raises
                ' ValueChanged again, but the dates are then equal and nothing more changes.
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            sbrDataGuard()
        End If

    End Sub
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radTransactByAccount.CheckedChanged, radTransactByCompany.CheckedChanged, radTransactCustom.CheckedChanged
        If bNotInitialize = True Then
            ' Takes the sender's name as the layout and reloads the saved values for it.
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText means the dialog made no change; otherwise the affected controls
            ' are relabelled and clsEagle picks up the refreshed translation set.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            With .lstStatus.Items

            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' This local table is new on every click, so the built-in report branches always start
        ' from empty settings.
        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radTransactByAccount" ' 送到屏幕顯示用的帳表檔案
                    ' A file-based layout is used as it is; only the built-in report gets the
                    ' translated text, report font, decimal places, object settings and the detail
                    ' section setting (shown unless chkHideDetail is checked).
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactByAccount.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactByAccount.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsTransactByAccount
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    Call sbrGetSelectString()
                    ' For organization 1 and account 5 the result is "{Transact.TransactID}>0 AND
                    ' {Transact.Contra} =FALSE AND {Account.OrganizationID}=1 AND
                    ' {Account.AccountID} =5" followed by the date range fragment.
                    sSelectionFormula = "{Transact.TransactID}>0 AND {Transact.Contra} =FALSE AND {Account.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & fsSelectByAccountID & fsSelectByPeriod

                Case "radTransactByCompany" ' 送到屏幕顯示用的帳表檔案
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactByCompany.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactByCompany.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsTransactByCompany
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    Call sbrGetSelectString()
                    sSelectionFormula = "{Transact.TransactID}>0 AND {Transact.Contra} =FALSE AND {Account.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & fsSelectByAccountID & fsSelectByPeriod

                ' When the custom file is not found, rptTargetReport and sSelectionFormula keep
                ' whatever values they had from an earlier preview.
                Case "radTransactCustom"
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactCustom.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsTransactCustom.rpt")
                        Call sbrGetSelectString()
                        sSelectionFormula = "{Transact.TransactID}>0 AND {Transact.Contra} =FALSE AND {Account.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & fsSelectByAccountID & fsSelectByPeriod
                    End If
            End Select

            ' The viewer receives the report, header texts and formula; CrystalReportSetting then
            ' applies them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        ' The same header values are also set as the report's pfn parameters, and the formula as
        ' its record selection, so the report must define these parameters.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With
        ' Title and note are saved on every preview under the current layout's keys.
        sbrSaveParameter()
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()
        ' A selected value of 0 means all accounts, so no account condition is added.
        If CInt(fcbAccountWithTransact.SelectedValue) = 0 Then
            fsSelectByAccountID = ""
        Else
            fsSelectByAccountID = " AND {Account.AccountID} =" & CStr(fcbAccountWithTransact.SelectedValue)
        End If
        ' The date range covers both ends through IN DATETIME ... TO DATETIME, with each date
        ' formatted by 翻為報告日期.
        fsSelectByPeriod = " AND {Transact.TransactDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)
    End Sub
    Private Sub sbrDataGuard()
        ' Preview is disabled when From is after Till or the selected account value is negative,
        ' for example -1.
        If dteDateFrom.Value.Date > dteDateTill.Value.Date Or CInt(fcbAccountWithTransact.SelectedValue) < 0 Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If
    End Sub
#End Region
End Class
