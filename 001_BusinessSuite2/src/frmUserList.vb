''' <summary>
''' Lets the user pick one of three user-list reports, filter it by organization and by the
''' discontinued-person flag, and preview it in the report viewer. On load it copies the connection
''' settings from mdiBusinessSuite2 into the helper objects and the viewer, adds tooltips if they
''' are turned on, and restores the saved title and note for the default "radUserAccess" choice. It
''' then sets bNotInitialize, so later radio-button changes reload the saved settings. The preview
''' button uses an organization-specific .rpt file when one exists, falls back to a compiled report
''' class for two of the choices, builds a Crystal selection formula, sends it to the viewer and the
''' report, and saves the title and note. sListBy carries the checked radio button's name between
''' these handlers and also keys the saved parameters.
''' </summary>
Public Class frmUserList
	Inherits System.Windows.Forms.Form

	Private clsEagle As New EagleClass
	Private clsNebula As New NebulaClassLibrary.NebulaClass
	Private clsMDI As New clsMDIClass

    Private fsSelectByOrganizationID As String
    ''' <summary>
    ''' Formula fragment that is either empty or begins with " AND ", so btnPreview_Click can splice
    ''' it inside the organization clause. It is set by sbrGetSelectString.
    ''' </summary>
    Private fsSelectByDisconPerson As String
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked list-by radio button; it picks the Case branch in btnPreview_Click and
    ''' is the last part of each saved parameter key.
    ''' </summary>
    Private sListBy As String
	Private htReportObjectSetting As New Hashtable
	''' <summary>
	''' Stays False until Form_Load ends, so CheckedChanged events raised during loading neither
	''' overwrite sListBy nor reapply parameters.
	''' </summary>
	Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

Dim ctlForm As Control
Dim ctlContainer As Control

    ''' <summary>
    ''' Reused across previews: Load replaces its content, while the fallback branches close and
    ''' dispose it and assign a new report object. Form_FormClosed releases it.
    ''' </summary>
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
Dim MDI As New mdiBusinessSuite2

	Private Sub sbrVariable()

	End Sub

	Private Sub sbrApplyConfig()

        ' The custom option appears only when this organization's file exists. The ID is padded to
        ' two digits, so organization 5 checks for "05lsUserCustom.rpt" in
        ' EAGLE_PROGRAM_DIRECTORY.
        If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsUserCustom.rpt") = True Then
            radUserCustom.Visible = True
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

        ' The list is loaded before the current organization is selected in it. Users can change
        ' the organization only in the "Professional" edition.
        With fcbOrganization
            .DisplayField = BusinessSuite2.FieldComboBox.eField.OrganizationWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = BusinessSuite2.FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
            .SelectedValue = mdiBusinessSuite2.ORGANIZATION_ID
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                .Enabled = True
            Else
                .Enabled = False
            End If
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

	End Sub

	Private Sub sbrControlSetting()

        ' Only the top-level controls are visited here; sbrScanControl recurses into nested ones.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

	End Sub

    ''' <summary>
    ''' Sets each control's tooltip from the help text looked up by this form's name and the
    ''' control's name. It recurses only into controls whose exact type appears in
    ''' clsMDI.ContainerType, because Array.IndexOf matches Type by equality, so subclasses are not
    ''' matched.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            ' Set tooltip as default text
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Scan control (Recursive part)
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub

	Private Sub sbrApplyParameter()

		' Passes sListBy, the same value that ends the keys written by sbrSaveParameter.
		clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)

	End Sub

	Private Sub sbrSaveParameter()

		With clsNebula
			' Each key joins the organization, form name, control name and sListBy. Both entries
			' go into the shared PARAMETER_HASHTABLE, and the whole table is then written to
			' PARAMETER_PATH.
			.維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
			.維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
			.存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
		End With

	End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyConfig()

		' Tooltips are built only when SHOW_TOOL_TIP is on, since building them walks every
		' control.
		If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then sbrControlSetting()

		clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
		' The default list-by value must be set before sbrApplyParameter, which reads it.
		sListBy = "radUserAccess"
		sbrApplyParameter()
		' The yes/no list is filled before sbrGetSelectString reads its Text.
		aynDisconPerson.LoadAllYesNo()

        sbrGetSelectString()

		' Suspension of Red Flug
		bNotInitialize = True

        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)

    End Sub

	Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Takes this form's name out of the shared open-forms list as it closes.
		mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
	End Sub

	Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' Releases the report document that was kept across previews.
		rptTargetReport.Close()
		rptTargetReport.Dispose()
	End Sub

	Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

		' Snaps any smaller resize back to a minimum of 1016 by 656.
		If Me.Width < 1016 Then Me.Width = 1016
		If Me.Height < 656 Then Me.Height = 656

	End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. The sender's Name becomes sListBy, matching the
    ''' Case labels in btnPreview_Click. It also runs for the button being unchecked, which likewise
    ''' sets sListBy and reapplies parameters.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radUserAccess.CheckedChanged, radAccessLevel.CheckedChanged, radUserCustom.CheckedChanged

        If bNotInitialize Then
            sListBy = CType(sender, Windows.Forms.RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim ofrmChangeLabel As New frmChangeLabel

        With ofrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText means no label was changed, so nothing is retranslated.
            If .rsNewText <> "" Then

                ' Replaced the Fixed string
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                ' Replace variable and Readjust the assigned value.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If

            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim ofrmHelp As New frmHelp

        With ofrmHelp

            ' The form name is passed as both keys, which gives form-level help rather than help
            ' for one control.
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

        ' Starts empty on each preview and is filled only in the fallback branches.
        Dim htReportObject As New Hashtable

		With crvReportViewer

			Select Case sListBy

                Case "radUserAccess"
					' Prefers the organization's own file, for example "03lsUserAccess.rpt".
					' Otherwise it uses the compiled lsUserAccess and builds the viewer's
					' ReportObjectText and ReportObjectSetting through the clsMDI and clsEagle
					' helpers.
					If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsUserAccess.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsUserAccess.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsUserAccess

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObject = clsMDI.換所有報告物件字型(htReportObject, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObject = clsMDI.換數目報告物件小數點(htReportObject, rptTargetReport)
                        htReportObject = clsEagle.維散列表_報告物件設定(htReportObject, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObject
                    End If

                    sbrGetSelectString()
                    If mdiBusinessSuite2.RIGHT_GLOBAL Then
                        ' For organization 3 with "Yes" chosen and RIGHT_GLOBAL set, this yields
                        ' "({UserLevel.OrganizationID}=3 AND {Person.DisconPerson}=True ) OR
                        ' {UserLevel.IsGlobal}=True". Global user levels therefore pass regardless
                        ' of organization or person filter.
                        sSelectionFormula = "({UserLevel.OrganizationID}=" & CStr(fcbOrganization.SelectedValue) & fsSelectByDisconPerson & ") OR {UserLevel.IsGlobal}=True"
                    Else
                        sSelectionFormula = "({UserLevel.OrganizationID}=" & CStr(fcbOrganization.SelectedValue) & fsSelectByDisconPerson & ") "
                    End If

                Case "radAccessLevel"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsAccessLevel.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsAccessLevel.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsAccessLevel

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObject = clsMDI.換所有報告物件字型(htReportObject, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObject = clsMDI.換數目報告物件小數點(htReportObject, rptTargetReport)
                        htReportObject = clsEagle.維散列表_報告物件設定(htReportObject, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObject
                    End If

                    sbrGetSelectString()
					' The access-level list ignores the organization and person filters and
					' selects forms with a positive FormID that are not hidden from the menu.
					sSelectionFormula = "{Form.FormID} >0 AND {Form.HideMenu}=False"

				Case "radUserCustom"
					' The custom report is only file-based, and it gets the same formula as the
					' user-access list.
					If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsUserCustom.rpt") Then
						rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsUserCustom.rpt")

                        sbrGetSelectString()
                        If mdiBusinessSuite2.RIGHT_GLOBAL Then
                            sSelectionFormula = "({UserLevel.OrganizationID}=" & CStr(fcbOrganization.SelectedValue) & fsSelectByDisconPerson & ") OR {UserLevel.IsGlobal}=True"
                        Else
                            sSelectionFormula = "({UserLevel.OrganizationID}=" & CStr(fcbOrganization.SelectedValue) & fsSelectByDisconPerson & ") "
                        End If
                    End If

            End Select

            ' The same company, address, title, remark and formula go to the viewer's properties
            ' here and to the report document's parameters below.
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

        ' The title and note are saved only after a preview, under the current sListBy.
        sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' "Yes" filters on discontinued persons and "No" on active ones. Any other text, including
    ''' empty, adds no filter. The leading space keeps the concatenated formula valid.
    ''' </summary>
    Private Sub sbrGetSelectString()
        Dim sSelect As String = aynDisconPerson.Text
        If sSelect = "Yes" Then
            fsSelectByDisconPerson = " AND {Person.DisconPerson}=True "
        ElseIf sSelect = "No" Then
            fsSelectByDisconPerson = " AND {Person.DisconPerson}=False "
        Else
            fsSelectByDisconPerson = ""
        End If
    End Sub
End Class
