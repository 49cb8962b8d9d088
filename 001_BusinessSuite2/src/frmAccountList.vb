' Builds a printable account list: the user picks one of three listing modes by radio button, a
' company and a yes/no filter on discontinued accounts, and Preview turns these into a Crystal
' Reports selection formula and hands a report to the viewer control. Form_Load configures the
' helper classes and the viewer from the shared mdiBusinessSuite2 settings, applies stored
' parameters for the default mode, and only then sets bNotInitialize so radio-button events start
' reloading parameters. The mode string sListBy is shared state: it picks the report in
' btnPreview_Click and is part of every saved-parameter key. Each preview releases the previous
' ReportDocument before creating the next, and closing the form releases the last one.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NebulaClassLibrary

Public Class frmAccountList
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Formula fragments built by sbrGetSelectString; each is either empty or starts with " AND ",
    ''' so they can be appended directly after the base condition.
    ''' </summary>
    Dim fsSelectByCompanyID As String
    Dim fsSelectByDisconAccount As String
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Holds the Name of the chosen radio button; btnPreview_Click matches it against the three
    ''' literal names, and it keys the stored title and note.
    ''' </summary>
    Dim sListBy As String

    Dim htReportObjectSetting As New Hashtable     '報告物件設定
    ''' <summary>
    ''' Stays False until Form_Load finishes, so CheckedChanged events raised before then do not
    ''' change sListBy or reapply parameters.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCustomReport As Boolean
    Dim bRadioBoxCheckStatus As Boolean

    Dim ctlForm As Control
    Dim ctlContainer As Control
    ''' <summary>
    ''' Starts as an empty ReportDocument so sbrReleaseReport can run even before the first preview.
    ''' </summary>
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim MDI As New mdiBusinessSuite2

    '變數宣告
    Private Sub sbrVariable()
    End Sub

    Private Sub sbrApplyConfig()
        ' The custom mode is offered only when an organization-specific file exists; the path is
        ' the program directory, the organization ID padded to two digits, then the file name,
        ' e.g. organization 7 gives "07lsAccountCustom.rpt".
        If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                 mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                 "lsAccountCustom.rpt") = True Then
            radAccountCustom.Visible = True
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
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        ' The company list is loaded here, before Form_Load calls sbrGetSelectString, which reads
        ' its SelectedValue.
        With fcbCompanyWithAccount
            .DisplayField = FieldComboBox.eField.CompanyWithAccount
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CompanyWithAccount
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' The stored date-format choice is converted with CInt, so it must come back as
            ' something numeric.
            .DateFormat =
             CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With
    End Sub

    Private Sub sbrControlSetting()
        ' The form-level field is the loop variable; each top-level control is handed to
        ' sbrScanControl.
        For Each Me.ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip from the help text stored for this form and control name, then recurses into
    ''' the children when the control's type appears in clsMDI.ContainerType, so controls nested at
    ''' any depth get tips too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                ' ctlContainer is one field shared by every recursion level; this works because
                ' each call passes the control as a parameter before the next iteration overwrites
                ' the field.
                For Each ctlContainer In .Controls
                    sbrScanControl(Me.ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        ' Passes the current sListBy so each listing mode gets its own stored settings; runs on
        ' load and on every mode switch.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID,
                                    Me,
                                    "",
                                    sListBy,
                                    mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores the title and note under keys built from organization, form name, control name and
    ''' sListBy, then writes the whole parameter table to PARAMETER_PATH, so a title typed in one
    ''' mode does not overwrite another mode's.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sListBy), Me.txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, Me.txtReportNote.Name, sListBy), Me.txtReportNote.Text)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Order matters: connection settings come first, sListBy is set to the default before
        ' sbrApplyParameter reads it, and the filter strings are built only after the company list
        ' is loaded.
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        sListBy = "radAccountByCompany"
        sbrApplyParameter()
        Me.aynDisconAccount.LoadAllYesNo()
        sbrGetSelectString()
        bNotInitialize = True
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops this form's name from the shared list of open form names in mdiBusinessSuite2.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the last previewed report once the form is gone.
        sbrReleaseReport()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Enforces a minimum size of 1016 by 656 by snapping back whenever the user shrinks the
        ' form below it.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radAccountByCompany.CheckedChanged, radAccountByType.CheckedChanged, radAccountCustom.CheckedChanged
        If bNotInitialize Then
            ' One handler serves all three buttons; the sender's Name becomes the new mode and its
            ' stored parameters are applied.
            sListBy = CType(eventSender, RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog produced no change; otherwise the new text is
            ' applied to the affected controls and clsEagle picks up the shared translation set
            ' again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            ' A form shown with ShowDialog is hidden, not disposed, when closed, so it is disposed
            ' explicitly.
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            ' Help text for the form itself is looked up with the form name as both form and
            ' control key.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            Dim lstStatus As ListBox.ObjectCollection = .lstStatus.Items
            lstStatus = Nothing
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPreview.Click
        ' A fresh table for each preview, so settings built for one report type are not carried
        ' into the next.
        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radAccountByCompany"
                    ' When an external file exists it is loaded as is, and the font, decimal and
                    ' translation adjustments below are skipped; those apply only to the built-in
                    ' report class.
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                             mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                             "lsAccountByCompany.rpt") = True Then
                        sbrReleaseReport()
                        rptTargetReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                             mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                             "lsAccountByCompany.rpt")
                    Else
                        sbrReleaseReport()
                        ' The built-in report gets the user translation text plus a settings table
                        ' that passes through three calls, each returning the updated table; the
                        ' report key is the last dot-separated part of rptTargetReport.ToString().
                        rptTargetReport = New lsAccountByCompany
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting =
                         clsMDI.換所有報告物件字型(htReportObjectSetting,
                                                   rptTargetReport,
                                                   mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting =
                         clsMDI.換數目報告物件小數點(htReportObjectSetting,
                                                     rptTargetReport)
                        htReportObjectSetting =
                         clsEagle.維散列表_報告物件設定(htReportObjectSetting,
                                                        mdiBusinessSuite2.ORGANIZATION_ID,
                                                        clsNebula.取最後資料(rptTargetReport.ToString(), CChar(".")),
                                                        0,
                                                        0,
                                                        0,
                                                        False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    Call sbrGetSelectString()
                    ' Example: organization 3, company 12 selected, filter "Yes" gives
                    ' "{Account.AccountID}>0 AND {Account.OrganizationID}=3 AND
                    ' {Company.CompanyID} =12 AND {Account.DisconAccount}=True ".
                    sSelectionFormula =
                     "{Account.AccountID}>0 AND {Account.OrganizationID}=" &
                     mdiBusinessSuite2.ORGANIZATION_ID.ToString &
                     Me.fsSelectByCompanyID &
                     Me.fsSelectByDisconAccount
                Case "radAccountByType"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                             mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                             "lsAccountByType.rpt") = True Then
                        sbrReleaseReport()
                        rptTargetReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                             mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                             "lsAccountByType.rpt")
                    Else
                        sbrReleaseReport()
                        rptTargetReport = New lsAccountByType
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting =
                         clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting =
                         clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting =
                         clsEagle.維散列表_報告物件設定(htReportObjectSetting,
                                                        mdiBusinessSuite2.ORGANIZATION_ID,
                                                        clsNebula.取最後資料(rptTargetReport.ToString(),
                                                                             CChar(".")),
                                                        0,
                                                        0,
                                                        0,
                                                        False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    sSelectionFormula =
                    "{Account.AccountID}>0 AND {Account.OrganizationID}=" &
                    mdiBusinessSuite2.ORGANIZATION_ID.ToString &
                    Me.fsSelectByCompanyID &
                    Me.fsSelectByDisconAccount
                ' The custom mode has no built-in report; the report and the formula are rebuilt
                ' only when the external file is found.
                Case "radAccountCustom"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                             mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                             "lsAccountCustom.rpt") = True Then
                        sbrReleaseReport()
                        rptTargetReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY &
                                             mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) &
                                             "lsAccountCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula =
                        "{Account.AccountID}>0 AND {Account.OrganizationID}=" &
                        mdiBusinessSuite2.ORGANIZATION_ID.ToString &
                        Me.fsSelectByCompanyID &
                        Me.fsSelectByDisconAccount
                    End If
            End Select

            ' The viewer receives the report, header text and formula, and CrystalReportSetting
            ' applies them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = Me.txtReportTitle.Text
            .Remark = Me.txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        ' The same values are also written to the report's parameter fields, so every report used
        ' here must define pfnCompany, pfnAddress, pfnTitle and pfnRemark.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", Me.txtReportTitle.Text)
            .SetParameterValue("pfnRemark", Me.txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Saving after the preview persists the title and note just used for the current mode.
        Call sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrReleaseReport()
        ' Close is called only on a loaded report, but Dispose runs every time, so each preview
        ' branch creates a new ReportDocument before using it again.
        If rptTargetReport.IsLoaded Then rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub sbrGetSelectString()
        ' A SelectedValue of 0 adds no company filter; under Option Strict Off a missing value
        ' also converts to 0 and is treated the same way.
        If CType(fcbCompanyWithAccount.SelectedValue, Integer) = 0 Then
            fsSelectByCompanyID = ""
        Else
            fsSelectByCompanyID = " AND {Company.CompanyID} =" & CType(fcbCompanyWithAccount.SelectedValue, String)
        End If

        ' Only the exact texts "Yes" and "No" add a filter; any other text leaves discontinued
        ' accounts unfiltered.
        Select Case aynDisconAccount.Text
            Case "Yes"
                fsSelectByDisconAccount = " AND {Account.DisconAccount}=True "
            Case "No"
                fsSelectByDisconAccount = " AND {Account.DisconAccount}=False "
            Case Else
                fsSelectByDisconAccount = ""
        End Select
    End Sub

End Class
