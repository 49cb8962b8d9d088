' Lets the user pick a company list report, filter it by country, field and discontinued status,
' and preview it in crvReportViewer. Form_Load copies connection settings into clsEagle, clsMDI
' and the viewer, fills the filter combos, and applies stored parameters for the report kind named
' in sListBy. Each report radio button stores its own name in sListBy and reapplies parameters for
' that kind. btnPreview_Click loads the matching report, builds a Crystal selection formula from
' the filters through sbrGetSelectString, and passes it to both viewer and report. It then writes
' the title and note into PARAMETER_HASHTABLE under keys that include sListBy.
Imports NebulaClassLibrary
Imports RalleTro
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmCompanyList : Inherits System.Windows.Forms.Form

#Region "modular variable and class"

    Dim clsEagle As EagleClass = New EagleClass
    Dim clsNebula As NebulaClass = New NebulaClass
    Dim clsMDI As clsMDIClass = New clsMDIClass


    ''' <summary>
    ''' Each of these three holds either an empty string or a clause beginning with " AND ", so they
    ''' can be appended after a base condition in any combination.
    ''' </summary>
    Private fsSelectByCountryID As String
    Private fsSelectByFieldID As String
    Private fsSelectByDisconCompany As String
    ''' <summary>
    ''' The record selection formula from the last preview, given to both the viewer and
    ''' rptTargetReport.
    ''' </summary>
    Private sSelectionFormula As String


    'Dim hashtable use in setting report object font
    Private sListBy As String
    Dim htReportObjectSetting As Hashtable = New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load has finished, so radListBy_CheckedChanged ignores radio changes
    ''' made while the form is being set up.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    'scan control
    Private ctlForm As Control
    Private ctlContainer As Control

    'report object
    Private rptTargetReport As New ReportDocument
    Private objReportObject As ReportObject
    Private objTextObject As TextObject
    Private objFieldObject As FieldObject
    Private objBlobFieldObject As BlobFieldObject
    Private objLineObject As LineObject
    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2
#End Region

#Region "subroutine all modules"

    Private Sub sbrVariable()

    End Sub

    Private Sub sbrApplyConfig()

        ' The custom report option only appears when a per-organization file exists. With
        ' ORGANIZATION_ID 3 the file name is "03lsCompanyCustom.rpt" inside
        ' EAGLE_PROGRAM_DIRECTORY, because the ID is left-padded to two digits with zeros.
        If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyCustom.rpt") Then
            radCompanyCustom.Visible = True
        End If

        ' Both contact-based reports share the "Contact2Lic" configuration entry, so they are
        ' shown or hidden together.
        radCompanyIncharge.Visible = CONFIG_HASHTABLE("Contact2Lic")
        radCompanyMailLabel.Visible = CONFIG_HASHTABLE("Contact2Lic")

        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With

        ' LoadDataSet runs after DisplayField and FindByCompanyGroup are set, so the combo loads
        ' its list with these settings in place.
        With fcbCountryWithCompany
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .LoadDataSet()
        End With

        With fcbFieldWithCompany
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            ' The viewer's date format comes from the organization's stored
            ' "rfbReportDateFormat|Index" choice, read through clsEagle.
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID)
        End With
    End Sub

    'Generate sbrControlSetting, loop to find out all the control in each form
    Private Sub sbrControlSetting()
        'scan the control
        For Each ctlForm In Me.Controls
            ' Each top-level control is passed to sbrScanControl, which handles nested controls
            ' itself.
            sbrScanControl(ctlForm)
        Next
    End Sub

    'scan the control, forget about this
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        ' Every control gets a tooltip from the help text stored for this form name and control
        ' name, run through clsEagle's translation.
        With ctlAllControl

            'set the tooltip
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(MyBase.Name, .Name)))

            'if the control is container control like panel or groupbox
            'it will scan recurively inside the groupbox or panel
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub

    'Generate sbrApplyParameter
    Private Sub sbrApplyParameter()

        'set transalte
        'call function frmScannedForm to form object to move and resize
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)

    End Sub


    Private Sub sbrSaveParameter()

        'store the "Report Title, Report Note, Remark, Page Header and Page Footer with clsEagle.編散列表匙 and clsNebula.維散列表
        With clsNebula
            ' The key is built from organization, form name, control name and sListBy, so each
            ' report kind keeps its own title and note. The whole table is then written to the
            ' binary file at PARAMETER_PATH.
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With

    End Sub

    'Generate sbrGetSelectString
    Private Sub sbrGetSelectString()
        ' A combo value of 0 means no filter on that column. CInt of Nothing is also 0 in Visual
        ' Basic, so an empty selection adds no filter either. For example, country 5 gives " AND
        ' {Communication.CountryID} =5".
        If CInt(fcbCountryWithCompany.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & CInt(fcbCountryWithCompany.SelectedValue)
        End If

        If CInt(fcbFieldWithCompany.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CInt(fcbFieldWithCompany.SelectedValue)
        End If

        ' Only the exact texts "Yes" and "No" add a DisconCompany condition. Any other text from
        ' the yes/no box leaves discontinued companies unfiltered.
        Select Case aynDisconCompany.Text
            Case "Yes"
                fsSelectByDisconCompany = " AND {Company.DisconCompany}=True "
            Case "No"
                fsSelectByDisconCompany = " AND {Company.DisconCompany}=False "
            Case Else
                fsSelectByDisconCompany = ""
        End Select
    End Sub

#End Region
#Region "subroutine modularirize from form behaviour"

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyConfig()

        ' Tooltips are set only when SHOW_TOOL_TIP is on. Translation of the form's controls
        ' always runs.
        If SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
        ' The detail report is the starting choice. sListBy must be set before sbrApplyParameter,
        ' because it forms part of the keys that are looked up.
        sListBy = radCompanyDetail.Name
        sbrApplyParameter()
        aynDisconCompany.LoadAllYesNo()
        ' Fills the filter fields once so they hold values even before the first preview. Preview
        ' rebuilds them anyway.
        sbrGetSelectString()

        ' Set only after parameters have been applied, so radio changes made during load do not
        ' overwrite sListBy or apply parameters a second time.
        bNotInitialize = True

        'load the organization to the object Organization
        clsEagle.讀組織(ORGANIZATION_ID)


    End Sub

    ''' <summary>
    ''' Removing the form name from FORM_OPEN_ARRAYLIST allows the MDI parent to open this form
    ''' again later.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        're-initiate the mdimain form static value
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    ''' <summary>
    ''' Releases the report document after the window has closed. rptTargetReport may be a loaded
    ''' file or a built-in report instance.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps the form at least 1016 by 656. Setting Width or Height here raises SizeChanged again,
    ''' but the second time both checks pass.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        'set  the minimize value of the form
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If
        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCompanyCustom.CheckedChanged, radCompanyMailLabel.CheckedChanged, radCompanyIncharge.CheckedChanged, radCompanyDetail.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being checked. Both
        ' set sListBy, so the last event decides the value.
        If bNotInitialize Then

            sListBy = CType(sender, RadioButton).Name
            Me.sbrApplyParameter()

        End If
    End Sub

#End Region

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        'call the form frmChangeLabel
        Dim myForm As New frmChangeLabel

        With myForm
            .rfrmScannedForm = Me
            .ShowDialog()

            'to activate this subroutine, the text will change
            If .rsNewText <> "" Then
                'send teh argument from subform to sbrTranslateControl(affected control name, new text, need short form, reverse)
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                'reload the translate from all the text changed on that form
                clsEagle.Translate = TRANSLATE_DATASET
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim myForm As New frmHelp

        With myForm
            ' 讀幫助 must run first, because it sets psHelpTipTitle and psHelpTipNote, which are read
            ' on the next lines.
            clsEagle.讀幫助(MyBase.Name, MyBase.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items

            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The local htReportObjectSetting starts empty on each click and only collects font, decimal
    ''' and stored settings when a built-in report class is used.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        'hashtable used to store font setting
        Dim htReportObjectSetting As Hashtable = New Hashtable

        'translate report title and content,load heading
        With crvReportViewer


            Select Case sListBy

                'load report depend on the sListBy user select on screen        
                Case radCompanyDetail.Name
                    ' A per-organization file such as "03lsCompanyDetail.rpt" takes priority over
                    ' the built-in report. Only the built-in path sets ReportObjectText and
                    ' ReportObjectSetting on the viewer.
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyDetail.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyDetail.rpt")
                    Else
                        ' The previous report document is closed and disposed before a new
                        ' built-in instance replaces it.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCompanyDetail

                        'read the translate from dataset to form font
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        ' The last dot-separated part of the report's type name, such as
                        ' lsCompanyDetail, is passed to clsEagle along with the organization as
                        ' the settings name.
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)

                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()

                    ' CompanyID > 0 is always true for stored rows and gives the optional " AND
                    ' ..." clauses a base to attach to. With country 5, no field and "Yes", the
                    ' result is "{Company.CompanyID} > 0  AND {Communication.CountryID} =5 AND
                    ' {Company.DisconCompany}=True ".
                    sSelectionFormula = "{Company.CompanyID} > 0 " & _
                                        fsSelectByCountryID & _
                                        fsSelectByFieldID & _
                                        fsSelectByDisconCompany

                Case radCompanyIncharge.Name
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyIncharge.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyIncharge.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCompanyIncharge

                        'read the translate from dataset to form font
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()

                    sSelectionFormula = "{Company.CompanyID} > 0 " & _
                                    fsSelectByCountryID & _
                                    fsSelectByFieldID & _
                                    fsSelectByDisconCompany

                Case radCompanyMailLabel.Name
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyLabel.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyLabel.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCompanyLabel

                        'read the translate from dataset to form font
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()

                    ' Mail labels also need a Place value, so communication rows with an empty
                    ' Place are left out of the label report.
                    sSelectionFormula = "{Company.CompanyID} > 0 AND {Communication.Place} <>'' " & _
                                    fsSelectByCountryID & _
                                    fsSelectByFieldID & _
                                    fsSelectByDisconCompany

                Case radCompanyCustom.Name
                    ' The custom report has no built-in class. If its file is missing, neither the
                    ' report nor sSelectionFormula is changed by this branch.
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyCustom.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCompanyCustom.rpt")
                        sbrGetSelectString()

                        sSelectionFormula = "{Company.CompanyID} > 0 " & _
                                        fsSelectByCountryID & _
                                        fsSelectByFieldID & _
                                        fsSelectByDisconCompany
                    End If

            End Select


            ' The viewer gets the report, header texts and formula before CrystalReportSetting
            ' runs. The same header texts are then set as report parameters below.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            'determine the data selection
            .SelectionFormula = sSelectionFormula

            .CrystalReportSetting()

        End With


        'assign the data toRPT, teh name is plural to represent to redability
        With rptTargetReport
            ' These parameter names must exist in the loaded report, whether it comes from a file
            ' or a built-in class.
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula

        End With

        ' Title and note are saved only after a preview, under the current sListBy.
        Call sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing raises Form_Closing and then Form_FormClosed, which release the form's open-form
        ' entry and the report.
        Me.Close()
    End Sub

End Class
