' Builds and previews a material list report filtered by category and discontinued status, with
' detail, photo or organization-specific custom layouts. Form_Load configures the helper objects
' and viewer, can assign tooltips by walking the controls, translates labels, restores saved
' values for the current layout and builds the first filter strings. The preview button loads
' either a report file from the program directory or a built-in report class, then passes it to
' crvReportViewer with a selection formula and header values. The sListBy field ties these steps
' together: it picks the layout in preview and is a key part for the title and note saved after
' each preview and restored when the layout changes.
Imports System.IO
Imports RalleTro.ReportViewer
Imports CrystalDecisions.CrystalReports.Engine
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmMaterialList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ' For select record
    Private fsSelectByCategoryID As String
    Private fsSelectByDisconMaterial As String

    ''' <summary>
    ''' Full Crystal record selection formula, rebuilt in btnPreview_Click and given to both the
    ''' viewer and the report document.
    ''' </summary>
    Private sSelectionFormula As String

    ''' <summary>
    ''' Name of the selected layout radio button; used as the Select Case key in preview and as part
    ''' of the saved-parameter keys.
    ''' </summary>
    Private sListBy As String

    Private htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Stays False until Form_Load has finished, so radio CheckedChanged events raised while the
    ''' form is still loading do not change sListBy or reload parameters.
    ''' </summary>
    Private bNotInitialize As Boolean

    '    '------------for mdi control setting-----------------
    Private bCustomReport As Boolean
    ''' <summary>
    ''' Used as the loop variable in sbrControlSetting.
    ''' </summary>
    Private ctlForm As System.Windows.Forms.Control
    Private ctlContainer As System.Windows.Forms.Control
    ''' <summary>
    ''' Current report document; replaced by a built-in report class in preview when no report file
    ''' exists, and closed and disposed when the form closes.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    '    '-------------namespace variables
    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Also decides whether the custom layout is offered: radMaterialCustom becomes visible only if
    ''' the custom .rpt file exists. The file name is the program directory, the organization ID
    ''' padded to two digits and the report name, e.g. ID 3 gives "03lsMaterialCustom.rpt".
    ''' </summary>
    Private Sub sbrApplyConfig()
        If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialCustom.rpt") = True Then
            radMaterialCustom.Visible = True
        End If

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

        ' Loads category choices for material items of the current organization; its SelectedValue
        ' later drives the category filter.
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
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

        '-------first get the every control in the form-----------------------------
        For Each ctlForm In Me.Controls                                                     ' every control but except container allcontrols, container control will be check in the subroutine recursively
            sbrScanControl(ctlForm)                                                 'ctlform is the form level control, formlevelcontrol == me.control(i)
        Next
    End Sub

    ''' <summary>
    ''' Sets the tooltip from clsMDI help text keyed by form name and control name, then recurses
    ''' into child controls so controls nested in containers get tooltips too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)

        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Array.IndexOf compares the exact runtime Type, so only controls whose type is listed
            ' in clsMDI.ContainerType are descended into; a result of -1 means the control's
            ' children are not scanned.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then              'Array.indexof(container type, target type), can be command, menu, button,
                For Each ctlContainer In .Controls                                  'If .controls is not found in container type, return (-1)
                    sbrScanControl(ctlContainer)
                Next
            Else
            End If
        End With
    End Sub

    ''' <summary>
    ''' Passes the organization, this form, the current sListBy and PARAMETER_HASHTABLE to clsMDI;
    ''' sbrSaveParameter builds its keys from the same sListBy, so each layout keeps its own title
    ''' and note.
    ''' </summary>
    Private Sub sbrApplyParameter()
        'radListBy
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)
    End Sub

    '---- remark by 2008.08.24 ----
    Private Sub sbrSaveParameter()
        ' Stores the title and note text in PARAMETER_HASHTABLE under keys built from
        ' organization, form name, control name and sListBy, then writes the hashtable to
        ' PARAMETER_PATH.
        With clsNebula
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sListBy), txtReportTitle.Text)                         'pls change the listby if you change the list
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, Me.txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must run first: it sets the connection properties on clsEagle and clsMDI that the
        ' tooltip and translation steps below use.
        sbrApplyConfig()

        If SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        ' The default layout must be set before sbrApplyParameter so that values saved for the
        ' detail layout are restored.
        sListBy = "radMaterialDetail"
        sbrApplyParameter()

        '--------------for combo control setting-------------
        aynDisconMaterial.LoadAllYesNo()

        sbrGetSelectString()

        ' Set only after setup so that later radio changes come from the user.
        bNotInitialize = True
        clsEagle.讀組織(ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Enforces a minimum size of 1016 x 656 by resizing back whenever the form is made
        ' smaller.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMaterialCustom.CheckedChanged, radMaterialDetail.CheckedChanged, radMaterialPhoto.CheckedChanged
        If bNotInitialize Then
            ' The sender's control name becomes the layout key, so radio button names must match
            ' the Case labels in btnPreview_Click.
            sListBy = DirectCast(sender, RadioButton).Name
            sbrApplyParameter()
        End If

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText means the dialog made no change, so nothing is relabelled.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
            End If
        End With
        frmChangeLabel.Dispose()
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htUserDefine As New System.Collections.Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radMaterialDetail"
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialDetail.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialDetail.rpt")
                    Else
                        ' The previous document is disposed before a new built-in report object
                        ' replaces it.
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialDetail

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        ' htUserDefine passes through three calls in turn, each returning the
                        ' updated table, before it becomes the viewer's ReportObjectSetting.
                        htUserDefine = clsMDI.換所有報告物件字型(htUserDefine, rptTargetReport, FONT_REPORT)
                        htUserDefine = clsMDI.換數目報告物件小數點(htUserDefine, rptTargetReport)
                        '------ for report object setting  2008.06.05 -------
                        htUserDefine = clsEagle.維散列表_報告物件設定(htUserDefine, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)

                        .ReportObjectSetting = htUserDefine
                    End If

                    '---end 2009.06.05-------------------------------------------------------------------------------                
                    sbrGetSelectString()
                    ' Example: organization 5, category 12 and discontinued "Yes" give
                    ' "{Material.MaterialID} > 0 AND {Material.OrganizationID}=5 AND
                    ' {Item.CategoryID} =12 AND {Material.DisconMaterial}=True ".
                    sSelectionFormula = "{Material.MaterialID} > 0 AND {Material.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByDisconMaterial

                Case "radMaterialPhoto"
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialPhoto.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialPhoto.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialPhoto

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        htUserDefine = clsMDI.換所有報告物件字型(htUserDefine, rptTargetReport, FONT_REPORT)
                        htUserDefine = clsMDI.換數目報告物件小數點(htUserDefine, rptTargetReport)
                        '------ for report object setting  2008.06.05 -------
                        htUserDefine = clsEagle.維散列表_報告物件設定(htUserDefine, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)

                        .ReportObjectSetting = htUserDefine
                        '---end 2009.06.05-------------------------------------------------------------------------------
                    End If

                    sbrGetSelectString()
                    sSelectionFormula = "{Material.MaterialID} > 0 AND {Material.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByDisconMaterial

                Case "radMaterialCustom"
                    ' The custom layout has no built-in fallback; if the file is missing,
                    ' rptTargetReport and sSelectionFormula keep whatever the previous preview
                    ' left in them.
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialCustom.rpt") = True Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialCustom.rpt")

                        sbrGetSelectString()
                        sSelectionFormula = "{Material.MaterialID} > 0 AND {Material.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByDisconMaterial
                    End If

            End Select

            ' The viewer gets the report, company header, title and remark along with the formula
            ' before CrystalReportSetting runs.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()

        End With
        ' The same header values are also set as the pfnCompany, pfnAddress, pfnTitle and
        ' pfnRemark parameters, so the report must define those parameter names.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula

        End With
        ' Title and note are saved after every preview under the current layout key.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()

        ' A category value of 0 means no category filter; any other value adds a condition on
        ' {Item.CategoryID}.
        Select Case CInt(Me.fcbCategoryWithMaterial.SelectedValue)
            Case 0
                Me.fsSelectByCategoryID = ""

            Case Else
                Me.fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(Me.fcbCategoryWithMaterial.SelectedValue)

        End Select

        'For Select Discon Record
        Select Case Me.aynDisconMaterial.Text
            ' Only the exact texts "Yes" and "No" add a discontinued-material condition; any other
            ' text, including empty, leaves the filter off.
            Case "Yes"
                Me.fsSelectByDisconMaterial = " AND {Material.DisconMaterial}=True "

            Case "No"
                Me.fsSelectByDisconMaterial = " AND {Material.DisconMaterial}=False "

            Case Else
                Me.fsSelectByDisconMaterial = ""

        End Select
    End Sub
End Class
