' Builds and previews employee list reports with Crystal Reports. Form_Load sets up the helper
' objects and the three filter combo boxes, restores the saved title and note for the current list
' type, and only then sets bNotInitialize so the change handlers start reacting. The Name of the
' checked radio button, kept in sListBy, picks the report at preview time. sbrGetSelectString
' turns the country, department, title and discontinued filters into formula fragments, which
' btnPreview_Click appends to a base record selection formula. Each preview replaces the previous
' ReportDocument with either an organization-specific .rpt file or a built-in report class, then
' records the title and note in PARAMETER_HASHTABLE.
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.IO
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmEmployeeList
    ''' <summary>
    ''' Each form holds its own helper instances. sbrApplyConfig must run before any of them are
    ''' used, because it gives them the server, database and credentials.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Holds the full formula built by btnPreview_Click. It goes to both the viewer and the
    ''' ReportDocument.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Each fs fragment is either empty or starts with " AND ". That lets btnPreview_Click join any
    ''' mix of them straight onto a base formula.
    ''' </summary>
    Private fsSelectByCountryID As String
    Private fsSelectByDepartmentID As String
    Private fsSelectByTitleID As String
    Private fsSelectByDisconEmployee As String
    ''' <summary>
    ''' Holds the Name of the checked list-type radio button, such as "radEmployeeDetail". It
    ''' selects the report, and it is also part of the PARAMETER_HASHTABLE keys, so each list type
    ''' keeps its own title and note.
    ''' </summary>
    Private sListBy As String

    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False during Form_Load. While False, radListBy_CheckedChanged and
    ''' aynDisconEmployee_SelectedIndexChanged ignore events raised by the load-time setup.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    Dim ctlForm As Control
    Dim ctlContainer As Control

    ''' <summary>
    ''' Replaced on every preview and released in Form_FormClosed, so only the latest report stays
    ''' open.
    ''' </summary>
    Dim rptTargetReport As New ReportDocument
    Dim objReportObject As ReportObject
    Dim objTextObject As TextObject
    Dim objFieldObject As FieldObject
    Dim objBlobFieldObject As BlobFieldObject
    Dim objLineObject As LineObject

    ''' <summary>
    ''' A separate instance, used only to reach FORM_OPEN_ARRAYLIST when the form closes.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    Private Sub sbrApplyConfig()
        ' The file name is the organization ID padded to two digits plus the report name. For
        ' example, ID 3 gives "03lsEmployeeCustom.rpt". The custom option appears only when that
        ' file exists, which matches the custom branch in btnPreview_Click.
        If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeCustom.rpt") = True Then radEmployeeCustom.Visible = True
        radEmployeeMailLabel.Visible = CONFIG_HASHTABLE.Item("Contact2Lic")

        ' Eagle
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
        End With

        'MDI class
        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With

        ' FieldCombobox
        With fcbDepartmentWithEmployee
            .DisplayField = FieldComboBox.eField.DepartmentWithEmployee
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.DepartmentWithEmployee
            .LoadDataSet()
        End With

        dtePositionAsAt.CustomFormat = FORMAT_DATE

        With fcbTitleWithEmployee
            .DisplayField = FieldComboBox.eField.TitleWithEmployee
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.TitleWithEmployee
            .LoadDataSet()
        End With

        With fcbCountryWithEmployee
            .DisplayField = FieldComboBox.eField.CountryWithEmployee
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithEmployee
            .LoadDataSet()
        End With

        ' ReportViewer Control
        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID)
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets the tooltip for one control, then recurses into its children. Descent happens only when
    ''' the control's exact runtime type appears in clsMDI.ContainerType, so a subclass of a listed
    ''' container type is not scanned inside.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlIndividualControl As Control = ctlAllControl
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlIndividualControl.Name)))

        ' If the current control is a container, scan all its child control
        If Array.IndexOf(clsMDI.ContainerType, ctlIndividualControl.GetType) >= 0 Then
            For Each ctlContainer In ctlIndividualControl.Controls
                sbrScanControl(ctlContainer)
            Next
        End If
        ctlIndividualControl = Nothing
    End Sub

    Private Sub sbrApplyParameter()
        ' The key uses sListBy, so this restores values stored under the current list type.
        ' radListBy_CheckedChanged calls it again after sListBy changes.
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)

    End Sub

    Private Sub sbrSaveParameter()
        ' Stores title and note under keys made from the organization, form name, control name and
        ' sListBy. It then passes the whole PARAMETER_HASHTABLE with PARAMETER_PATH to clsNebula.
        With clsNebula
            .維散列表(PARAMETER_HASHTABLE, _
                     clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), _
                     txtReportTitle.Text)

            .維散列表(PARAMETER_HASHTABLE, _
                     clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), _
                     txtReportNote.Text)

            .存散列表至二元檔(PARAMETER_PATH, _
                              PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Configuration must come first, because the combo boxes, translation and tooltip lookups
        ' all depend on the connection settings it copies in.
        sbrApplyConfig()

        If SHOW_TOOL_TIP = True Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
        ' sListBy is set before sbrApplyParameter because that call builds its lookup key from it.
        sListBy = "radEmployeeDetail"
        sbrApplyParameter()

        aynDisconEmployee.LoadAllYesNo()

        sbrGetSelectString()
        ' Set after the radio buttons and the yes/no list are filled, so any change events raised
        ' before this point are ignored.
        bNotInitialize = True
        clsEagle.讀組織(ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases whichever ReportDocument the last preview left in rptTargetReport.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Enforces a minimum size of 1016 by 656. For example, dragging the width to 900 snaps it
        ' back to 1016 while the height is left alone.
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If
        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    Private Sub aynDisconEmployee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynDisconEmployee.SelectedIndexChanged
        ' Reloads all three filter lists with the same discontinued choice. "Yes" maps to Yes,
        ' "No" to No, and any other text to None. The DisplayField and organization are set again
        ' so each reload uses the full filter state.
        If bNotInitialize = True Then
            With fcbCountryWithEmployee
                .DisplayField = FieldComboBox.eField.CountryWithEmployee
                Select Case aynDisconEmployee.Text
                    Case "Yes"
                        .FindByDiscon = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDiscon = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDiscon = FieldComboBox.eBoolean.None
                End Select
                .FindByORGANIZATION_ID = ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.CountryWithEmployee
                .LoadDataSet()
            End With

            With fcbDepartmentWithEmployee
                .DisplayField = FieldComboBox.eField.DepartmentWithEmployee
                Select Case aynDisconEmployee.Text
                    Case "Yes"
                        .FindByDiscon = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDiscon = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDiscon = FieldComboBox.eBoolean.None
                End Select
                .FindByORGANIZATION_ID = ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.DepartmentWithEmployee
                .LoadDataSet()
            End With

            With fcbTitleWithEmployee
                .DisplayField = FieldComboBox.eField.TitleWithEmployee
                Select Case aynDisconEmployee.Text
                    Case "Yes"
                        .FindByDiscon = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDiscon = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDiscon = FieldComboBox.eBoolean.None
                End Select
                .FindByORGANIZATION_ID = ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.TitleWithEmployee
                .LoadDataSet()
            End With

        End If
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEmployeeByPosition.CheckedChanged, _
                                                                                                radEmployeeMailLabel.CheckedChanged, _
                                                                                                radEmployeeDetail.CheckedChanged, radEmployeeCustom.CheckedChanged
        If bNotInitialize = True Then
            sListBy = DirectCast(sender, RadioButton).Name

            ' The by-position formula has no country fragment. Resetting the country combo to 0
            ' and disabling it keeps sbrGetSelectString producing an empty country filter. The
            ' as-at date is only editable for this list type.
            If sListBy = "radEmployeeByPosition" Then
                fcbCountryWithEmployee.SelectedValue = 0
                fcbCountryWithEmployee.Enabled = False
                dtePositionAsAt.Enabled = True
            Else
                fcbCountryWithEmployee.Enabled = True
                dtePositionAsAt.Enabled = False
            End If
            ' Loads the title and note saved for the newly selected list type.
            sbrApplyParameter()
        End If

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim ChangeLabel As New frmChangeLabel
        With ChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText leaves the form unchanged. Otherwise the new label is applied
            ' through clsMDI to the affected controls.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = TRANSLATE_DATASET
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here. The same applies in cmnHelp_Click.
        ChangeLabel.Dispose()
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim ShowHelp As New frmHelp
        With ShowHelp
            ' Fills clsEagle.psHelpTipTitle and psHelpTipNote for this form before the dialog
            ' reads them.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
        End With
        ShowHelp.Dispose()
    End Sub

    
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htReportFontSetting As New Hashtable

        ' The previous report is closed and disposed before a new one is made, so repeated
        ' previews do not hold several documents open.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
        rptTargetReport = New ReportDocument

        With crvReportViewer
            Select Case sListBy
                Case "radEmployeeDetail"
                    ' An organization-specific .rpt file takes priority. Only the built-in report
                    ' class gets the translated object text and the font and decimal settings
                    ' passed to the viewer.
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeDetail.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeDetail.rpt")
                    Else
                        rptTargetReport = New lsEmployeeDetail
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportFontSetting = clsMDI.換所有報告物件字型(htReportFontSetting, rptTargetReport, FONT_REPORT)
                        htReportFontSetting = clsMDI.換數目報告物件小數點(htReportFontSetting, rptTargetReport)
                        htReportFontSetting = clsEagle.維散列表_報告物件設定(htReportFontSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportFontSetting
                    End If
                    ' Called just before each formula is built, so the fragments reflect the
                    ' current combo box values. For example, with organization 1, country 5, no
                    ' department or title, and "No" selected, the formula is
                    ' "{Employee.OrganizationID} =1 AND {Employee.EmployeeID} > 0  AND
                    ' {Communication.CountryID} =5 AND {Employee.DisconEmployee}=False ".
                    sbrGetSelectString()
                    sSelectionFormula = "{Employee.OrganizationID} =" & ORGANIZATION_ID.ToString & _
                                        " AND {Employee.EmployeeID} > 0 " & _
                                        fsSelectByCountryID & fsSelectByDepartmentID & fsSelectByTitleID & fsSelectByDisconEmployee
                Case "radEmployeeByPosition"
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeByPosition.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeByPosition.rpt")
                    Else
                        rptTargetReport = New lsEmployeeByPosition
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportFontSetting = clsMDI.換所有報告物件字型(htReportFontSetting, rptTargetReport, FONT_REPORT)
                        htReportFontSetting = clsMDI.換數目報告物件小數點(htReportFontSetting, rptTargetReport)
                        htReportFontSetting = clsEagle.維散列表_報告物件設定(htReportFontSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportFontSetting
                    End If
                    sbrGetSelectString()
                    ' Keeps only current positions whose PositionWEFrom to PositionWETill range
                    ' contains the chosen as-at date. The date is written between # marks.
                    sSelectionFormula = "{JobPosition.OldPosition} =False AND {Employee.OrganizationID} =" & ORGANIZATION_ID.ToString & _
                                        " AND {Employee.EmployeeID} > 0 " & _
                                        fsSelectByDepartmentID & fsSelectByTitleID & fsSelectByDisconEmployee & _
                                        " AND ({JobPosition.PositionWEFrom} <= #" & dtePositionAsAt.Value.Date & "# AND {JobPosition.PositionWETill} >= #" & dtePositionAsAt.Value.Date & "#) "
                    .IssueDate = dtePositionAsAt.Text

                Case "radEmployeeMailLabel"
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeLabel.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeLabel.rpt")
                    Else
                        rptTargetReport = New lsEmployeeLabel
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportFontSetting = clsMDI.換所有報告物件字型(htReportFontSetting, rptTargetReport, FONT_REPORT)
                        htReportFontSetting = clsMDI.換數目報告物件小數點(htReportFontSetting, rptTargetReport)
                        htReportFontSetting = clsEagle.維散列表_報告物件設定(htReportFontSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportFontSetting
                    End If
                    sbrGetSelectString()
                    ' The mail label list also requires a non-empty Communication.Place.
                    sSelectionFormula = "{Communication.Place} <>'' AND {Employee.OrganizationID} =" & ORGANIZATION_ID.ToString & _
                                        " AND {Employee.EmployeeID} > 0 " & _
                                        fsSelectByCountryID & fsSelectByDepartmentID & fsSelectByTitleID & fsSelectByDisconEmployee

                ' This branch loads a report and sets a formula only when the custom file exists.
                ' The radio button is shown only in that case.
                Case "radEmployeeCustom"
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeCustom.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsEmployeeCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{Employee.OrganizationID} =" & ORGANIZATION_ID.ToString & _
                                            " AND {Employee.EmployeeID} > 0 " & _
                                            fsSelectByCountryID & fsSelectByDepartmentID & fsSelectByTitleID & fsSelectByDisconEmployee
                    End If

            End Select

            .ReportName = rptTargetReport

            ' Only the by-position list carries an issue date, namely the as-at date. Every other
            ' list type gets an empty string.
            If sListBy = "radEmployeeByPosition" Then
                .IssueDate = dtePositionAsAt.Text
            Else
                .IssueDate = ""

            End If


            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            ' The viewer is configured first. The same company, address, title, remark and formula
            ' are then set directly on the ReportDocument below.
            .CrystalReportSetting()
        End With

        With rptTargetReport
            If sListBy = "radEmployeeByPosition" Then
                ' Every report used here, including file-based ones, must define the pfnIssueDate,
                ' pfnCompany, pfnAddress, pfnTitle and pfnRemark parameter fields.
                .SetParameterValue("pfnIssueDate", dtePositionAsAt.Text)
            Else
                .SetParameterValue("pfnIssueDate", "")

            End If

            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' This is the only place that stores the title and note, so text entered without a preview
        ' is not recorded by this form.
        sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()

    End Sub

    Private Sub sbrGetSelectString()
        ' A SelectedValue of 0 means no filter for that combo box. Any other value adds an
        ' equality test on the matching ID field.
        If CInt(fcbCountryWithEmployee.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & fcbCountryWithEmployee.SelectedValue
        End If

        If CInt(fcbDepartmentWithEmployee.SelectedValue) = 0 Then
            fsSelectByDepartmentID = ""
        Else
            fsSelectByDepartmentID = " AND {JobPosition.DepartmentID} =" & fcbDepartmentWithEmployee.SelectedValue
        End If

        If CInt(fcbTitleWithEmployee.SelectedValue) = 0 Then
            fsSelectByTitleID = ""
        Else
            fsSelectByTitleID = " AND {JobPosition.TitleID} =" & fcbTitleWithEmployee.SelectedValue
        End If

        ' "Yes" and "No" filter on DisconEmployee. Any other text leaves the discontinued status
        ' unfiltered.
        Select Case aynDisconEmployee.Text
            Case "Yes"
                fsSelectByDisconEmployee = " AND {Employee.DisconEmployee}=True "
            Case "No"
                fsSelectByDisconEmployee = " AND {Employee.DisconEmployee}=False "
            Case Else
                fsSelectByDisconEmployee = ""
        End Select
    End Sub

End Class
