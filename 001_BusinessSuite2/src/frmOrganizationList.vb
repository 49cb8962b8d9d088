' Builds and previews organization list reports through a Crystal Reports viewer. Form_Load sets
' up the connection settings on the helper objects and the filter combos, adds tooltips when
' enabled, and translates the form. It then restores the saved title and note for the default list
' type before radio-button changes are allowed to switch sListBy. Preview picks either a
' per-organization .rpt file or a built-in report class, and builds a record selection formula
' from the country, field and discontinued filters. It passes the formula and the header values to
' both the viewer and the report, then saves the title and note.
Option Explicit On

Imports NebulaClassLibrary
Imports NebulaClassLibrary.NebulaClass
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmOrganizationList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Filter fragments built by sbrGetSelectString; each is either empty or starts with " AND ",
    ''' so they can be appended directly after a base condition in any order.
    ''' </summary>
    Private fsSelectByCountryID As String
    Private fsSelectByFieldID As String
    Private fsSelectByDisconOrganization As String
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked list-type radio button; it selects the report branch in btnPreview_Click
    ''' and is part of the keys used to save and restore title and note.
    ''' </summary>
    Private sListBy As String

    Private htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Stays False until Form_Load has finished, so radListBy_CheckedChanged ignores any
    ''' CheckedChanged raised while the form is still loading.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    Private ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Reused across previews: a per-organization file is loaded into it, or it is replaced by a
    ''' new built-in report instance; Form_FormClosed closes and disposes it.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    Private MDI As New mdiBusinessSuite2

#Region "Process"
    Private Sub sbrVariable()

    End Sub

    Private Sub sbrApplyConfig()
        ' The file name is the organization ID padded to two digits plus a fixed suffix, e.g. ID 3
        ' gives "03lsOrganizationCustom.rpt" and ID 12 gives "12lsOrganizationCustom.rpt"; the
        ' custom option is shown only when that file exists.
        If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationCustom.rpt") = True Then
            radOrganizationCustom.Visible = True
        End If
        radOrganizationMailLabel.Visible = CONFIG_HASHTABLE("Contact2Lic")

        ' clsEagle gets its connection settings first because the viewer's DateFormat below is
        ' read through clsEagle.取選擇值.
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY

            .Translate = TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With

        ' The combo data sets are loaded here, before Form_Load calls sbrGetSelectString, which
        ' reads their SelectedValue.
        With fcbCountryWithOrganization
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
            .FindByMasterORGANIZATION_IDs = -2
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .LoadDataSet()
        End With

        With fcbFieldWithOrganization
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID)
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls

            sbrScanControl(ctlForm)

        Next

    End Sub

    ''' <summary>
    ''' Sets this control's tooltip from clsMDI.載幫助 and, when its exact type is listed in
    ''' clsMDI.ContainerType, repeats for each child, so nested controls get tooltips too;
    ''' Array.IndexOf compares Type objects, so subclasses of a listed container are not descended
    ''' into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    '// Calling itself
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With

    End Sub

    Private Sub sbrApplyParameter()
        Call clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Keys combine ORGANIZATION_ID, form name, control name and sListBy, so each list type keeps
    ''' its own title and note; the whole table is then written to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            Call .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            Call .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            Call .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With

    End Sub

#End Region

#Region "Form"
    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Must run before sbrGetSelectString below, since the filter combos get their data here.
        Call sbrApplyConfig()

        If SHOW_TOOL_TIP = True Then
            Call sbrControlSetting()
        End If

        '// Translate form object
        Call clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        '// PARAMETER_HASHTABLE
        sListBy = "radOrganizationDetail"
        ' Restores the saved values for the default list type before the radio-button handler is
        ' enabled.
        Call sbrApplyParameter()

        aynDisconOrganization.LoadAllYesNo()
        Call sbrGetSelectString()
        ' From here on, radio-button changes switch sListBy and reload its saved parameters.
        bNotInitialize = True

        Call clsEagle.讀組織(ORGANIZATION_ID)

    End Sub

    Private Sub Form_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from FORM_OPEN_ARRAYLIST as it closes.
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the report document that the previews loaded or created.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(sender As Object, e As System.EventArgs) Handles MyBase.SizeChanged

        ' Keeps the form at least 1016 by 656; for example, a resize to 900 wide is set back to
        ' 1016.
        If Me.Width < 1016 Then
            Me.Width = 1016

        End If

        If Me.Height < 656 Then
            Me.Height = 656

        End If

    End Sub

#End Region

#Region "Click"
    Private Sub radListBy_CheckedChanged(sender As Object, e As System.EventArgs) Handles radOrganizationCustom.CheckedChanged, radOrganizationDetail.CheckedChanged, radOrganizationMailLabel.CheckedChanged
        If bNotInitialize = False Then
            Exit Sub
        End If

        ' The sender's name becomes the list key, so the radio button names must match the Case
        ' labels in btnPreview_Click.
        sListBy = DirectCast(sender, RadioButton).Name
        Call sbrApplyParameter()
    End Sub

    Private Sub cmnChangeLabel_Click(sender As Object, e As EventArgs) Handles cmnChangeLabel.Click
        Dim mfrmChangeLabel As New frmChangeLabel

        With mfrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText means no new label text came back from the dialog, so nothing is
            ' retranslated.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me,
                                      .rsAffectedControl,
                                      .rsNewText,
                                      .rsShortForm,
                                      .rbReverse)

                clsEagle.Translate = TRANSLATE_DATASET

            End If

            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(sender As Object, e As EventArgs) Handles cmnHelp.Click
        Dim mfrmHelp As New frmHelp

        With mfrmHelp
            ' Must be called before psHelpTipTitle and psHelpTipNote are read on the next lines.
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub btnPreview_Click(sender As Object, e As System.EventArgs) Handles btnPreview.Click
        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radOrganizationDetail"
                    ' A per-organization file, e.g. "03lsOrganizationDetail.rpt" for ID 3, is used
                    ' instead of the built-in report; only the built-in path gets the translated
                    ' text and the font, decimal and object settings applied.
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationDetail.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationDetail.rpt")

                    Else
                        ' The previous report is closed and disposed before it is replaced by a
                        ' new built-in instance.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsOrganizationDetail

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting

                    End If

                    Call sbrGetSelectString()
                    ' With country 5, field 0 and "Yes", this gives "{Organization.OrganizationID}
                    ' >= 0  AND {Communication.CountryID} =5 AND
                    ' {Organization.DisconOrganization}=True ".
                    sSelectionFormula = "{Organization.OrganizationID} >= 0 " & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconOrganization
                Case "radOrganizationMailLabel"
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationLabel.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationLabel.rpt")

                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsOrganizationLabel

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting

                    End If

                    Call sbrGetSelectString()
                    ' Labels also require a non-empty Communication.Place and leave out the
                    ' current organization; for example, ID 3 adds "{Organization.OrganizationID}
                    ' <>3" before the filters.
                    sSelectionFormula = "{Organization.OrganizationID} >= 0 AND {Communication.Place} <>'' AND {Organization.OrganizationID} <>" & ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconOrganization
                Case "radOrganizationCustom"
                    ' The custom report has no built-in fallback, so this branch changes neither
                    ' the report nor the formula when the file is absent.
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationCustom.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrganizationCustom.rpt")
                        Call sbrGetSelectString()
                        sSelectionFormula = "{Organization.OrganizationID} >= 0 " & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconOrganization

                    End If
            End Select

            ' The same header values and formula go to the viewer here and, below, to the report
            ' document's parameters and RecordSelectionFormula.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)

            .RecordSelectionFormula = sSelectionFormula

        End With

        ' Title and note are saved only after a preview, under the current sListBy.
        Call sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub
#End Region

#Region "Function"
    ''' <summary>
    ''' CInt of a zero or Nothing SelectedValue gives 0, which means no country or field filter;
    ''' only an exact "Yes" or "No" in aynDisconOrganization adds the discontinued filter, and any
    ''' other text leaves it empty.
    ''' </summary>
    Private Sub sbrGetSelectString()

        If CInt(fcbCountryWithOrganization.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & CStr(fcbCountryWithOrganization.SelectedValue)
        End If

        If CInt(fcbFieldWithOrganization.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithOrganization.SelectedValue)
        End If

        Select Case aynDisconOrganization.Text
            Case "Yes"
                fsSelectByDisconOrganization = " AND {Organization.DisconOrganization}=True "
            Case "No"
                fsSelectByDisconOrganization = " AND {Organization.DisconOrganization}=False "
            Case Else
                fsSelectByDisconOrganization = ""
        End Select

    End Sub

#End Region

End Class
