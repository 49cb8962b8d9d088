' Builds and previews person reports in a Crystal Reports viewer, offering detail, mail label and
' custom layouts filtered by country and discontinued status. On load it copies connection
' settings from mdiBusinessSuite2 into the helper objects and the viewer, optionally sets
' tooltips, restores the saved title and note, and builds the filter fragments. The checked radio
' button's name, held in sListBy, is part of the key for saved parameters and also chooses the
' branch btnPreview_Click takes. A preview uses an organization-specific .rpt file when one exists
' and a built-in report class otherwise, then saves the title and note.
Imports NebulaClassLibrary

Public Class frmPersonList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Formula fragments that are either empty or begin with " AND ", so they can be appended
    ''' directly after a base condition.
    ''' </summary>
    Private fsSelectByCountryID As String
    Private fsSelectByDisconPerson As String
    ''' <summary>
    ''' Keeps its value between previews, so a preview that builds no new formula reuses the
    ''' previous one.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked layout radio button; it picks the preview branch and is part of the key
    ''' for saved parameters.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' False until Form_Load completes, so radio changes raised while the form is loading do not
    ''' reload parameters.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Replaced by a built-in report instance in the fallback branches (after the old one is
    ''' disposed) and disposed when the form closes.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    'Object Declaration
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
        'Variable Declaration
    End Sub

    ''' <summary>
    ''' Must run before anything that uses clsEagle, clsMDI or the viewer, because it copies the
    ''' server, database and credential settings into them.
    ''' </summary>
    Private Sub sbrApplyConfig()
        'Set User Config
        If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonCustom.rpt") Then
            radPersonCustom.Visible = True
        End If
        ' A missing "Contact2Lic" entry yields Nothing, which CBool turns into False, so the mail
        ' label option is hidden.
        radPersonMailLabel.Visible = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Contact2Lic"))

        'Eagle Setting
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        'MDI Setting
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        'Load FieldComboBox
        With fcbCountryWithPerson
            .DisplayField = FieldComboBox.eField.CountryWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CountryWithPerson
            ' Loads the list only after the display field and discontinued filter are set.
            .LoadDataSet()
        End With

        'Crystal Report Setting
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip on each control, then recurses into its children only when the control's
    ''' exact type appears in clsMDI.ContainerType.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        ' Restores the last saved control values for this form under the current sListBy, so each
        ' layout keeps its own title and note.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores title and note under keys built from organization, form name, control name and
    ''' sListBy, then writes the whole hashtable to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' Configuration comes first, sListBy is set before parameters are restored, the Yes/No list is
    ''' loaded before filters are read from it, and the guard flag is set last.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Call Subroutine or Function
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        sListBy = "radPersonDetail"
        sbrApplyParameter()

        aynDisconPerson.LoadAllYesNo()
        sbrGetSelectString()

        bNotInitialize = True
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the shared list of open forms.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Enforces a minimum size of 1016 by 656; dragging the width to 900 snaps it back to 1016.
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If
        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three layout buttons; after loading, each change records the sender's name and
    ''' restores that layout's saved values.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radPersonDetail.CheckedChanged, radPersonMailLabel.CheckedChanged, radPersonCustom.CheckedChanged
        'Call Subroutine or Function
        If bNotInitialize Then
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        'Declaration
        Dim frmChg As New frmChangeLabel

        With frmChg
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty new text means nothing is relabelled; otherwise the affected controls are
            ' retranslated and clsEagle gets the shared translation set again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        'Declaration
        Dim frmHelp As New frmHelp

        With frmHelp
            ' Fills the help dialog with the title and note that clsEagle exposes after this call.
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
    ''' Loads the chosen layout, builds the selection formula, passes everything to the viewer and
    ''' report, then saves the title and note.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        'Call Subroutine or Function
        Dim htTmpReportObjectSetting As New Hashtable
        With crvReportViewer
            Select Case sListBy
                Case "radPersonDetail" 'Person Detail Report
                    'Report Document
                    If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonDetail.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonDetail.rpt")
                    Else
                        ' Fallback when no organization file exists: the old document is disposed
                        ' before it is replaced, and font, decimal and page settings are collected
                        ' into one hashtable for the viewer; a loaded file gets none of these.
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsPersonDetail
                        'Report Textbox Label
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        'Report Font
                        htTmpReportObjectSetting = clsMDI.換所有報告物件字型(htTmpReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        'Decimal Point
                        htTmpReportObjectSetting = clsMDI.換數目報告物件小數點(htTmpReportObjectSetting, rptTargetReport)
                        'Page Information Setting
                        htTmpReportObjectSetting = clsEagle.維散列表_報告物件設定(htTmpReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        'Report Page Setting
                        .ReportObjectSetting = htTmpReportObjectSetting
                    End If
                    'Selection Formula
                    sbrGetSelectString()
                    ' For country 5 and discontinued "No" this gives "{Person.PersonID} > 0  AND
                    ' {Communication.CountryID} =5 AND {Person.DisconPerson}=False ".
                    sSelectionFormula = "{Person.PersonID} > 0 " & fsSelectByCountryID & fsSelectByDisconPerson

                Case "radPersonMailLabel" 'Mail Label Report
                    'Report Document
                    If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonLabel.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonLabel.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsPersonLabel
                        'Report Textbox Label
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        'Report Font
                        htTmpReportObjectSetting = clsMDI.換所有報告物件字型(htTmpReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        'Decimal Point
                        htTmpReportObjectSetting = clsMDI.換數目報告物件小數點(htTmpReportObjectSetting, rptTargetReport)
                        'Page Information Setting
                        htTmpReportObjectSetting = clsEagle.維散列表_報告物件設定(htTmpReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        'Report Page Setting
                        .ReportObjectSetting = htTmpReportObjectSetting
                    End If
                    'Selection Formula
                    sbrGetSelectString()
                    ' Mail labels also require a non-empty Communication.Place.
                    sSelectionFormula = "{Person.PersonID} > 0 AND {Communication.Place} <>'' " & fsSelectByCountryID & fsSelectByDisconPerson

                Case "radPersonCustom" 'Custom Report
                    ' With no custom file there is no fallback, so the previous report document
                    ' and formula are passed on unchanged.
                    If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonCustom.rpt") Then
                        'Report Document
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsPersonCustom.rpt")
                        'Selection Formula
                        sbrGetSelectString()
                        sSelectionFormula = "{Person.PersonID} > 0 " & fsSelectByCountryID & fsSelectByDisconPerson
                    End If
            End Select
            ' The viewer and the report document below both receive the company, address, title,
            ' remark and formula.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' The parameter names must exist in the loaded report.
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Runs after every preview, so the title and note persist per layout.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()
        'Call Subroutine or Function
        'Country
        If CInt(fcbCountryWithPerson.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & CStr(fcbCountryWithPerson.SelectedValue)
        End If
        'Discontinued Person
        Select Case aynDisconPerson.Text
            Case "Yes"
                fsSelectByDisconPerson = " AND {Person.DisconPerson}=True "
            Case "No"
                fsSelectByDisconPerson = " AND {Person.DisconPerson}=False "
            Case Else
                fsSelectByDisconPerson = ""
        End Select
    End Sub

End Class
