' Builds supplier list reports and previews them in a Crystal Reports viewer. Load configures the
' helper objects and combo boxes from shared settings on mdiBusinessSuite2, then restores the
' saved title and note for the current list type. It also arms the radio-button handler. Preview
' picks a report for the checked radio button, using an organization-specific .rpt file in the
' program directory if one exists and a built-in report class otherwise. It builds a record
' selection formula from the country, field and discontinued filters, hands report and formula to
' the viewer and the report, then saves the title and note back to the parameter file.
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Public Class frmSupplierList
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

#Const TRAIL_STATUS = False

    ''' <summary>
    ''' The three fsSelectBy fields hold formula fragments rebuilt by sbrGetSelectString; each is
    ''' either empty or starts with " AND ", so they can be appended straight onto a base formula in
    ''' any combination.
    ''' </summary>
    Dim fsSelectByCountryID As String
    Dim fsSelectByFieldID As String
    Dim fsSelectByDisconSupplier As String
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Holds the Name of the checked list-type radio button; it chooses the report branch in
    ''' btnPreview_Click and is part of the key used to save and restore the title and note.
    ''' </summary>
    Dim sListBy As String
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load has finished, so radio CheckedChanged events raised during
    ''' loading do not change sListBy or re-apply parameters.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCustomReport As Boolean
    Dim ctlForm As Control
    Dim ctlContainer As Control
    ''' <summary>
    ''' Created once, then either reloaded from a file or replaced by a built-in report class on
    ''' each preview; closed and disposed in Form_FormClosed.
    ''' </summary>
    Dim rptTargetReport As ReportDocument = New ReportDocument
    Dim objReportObject As ReportObject
    Dim objTextObject As TextObject
    Dim objFieldObject As FieldObject
    Dim objBlobFieldObject As BlobFieldObject
    Dim objLineObject As LineObject

    Private MDI As New mdiBusinessSuite2
    Private Sub sbrVariable()
       
    End Sub

    Private Sub sbrApplyConfig()
        ' The custom option only appears when the file exists; the name is the program directory,
        ' the organization ID padded to two digits, then the report name, so organization 3 looks
        ' for "03lsSupplierCustom.rpt".
        If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierCustom.rpt") Then radSupplierCustom.Visible = True
        ' Both contact-based list types are shown or hidden by the same "Contact2Lic"
        ' configuration entry.
        radSupplierIncharge.Visible = mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic")
        radSupplierMailLabel.Visible = mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic")

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME 'Server Name
            .Database = mdiBusinessSuite2.DATABASE 'Database
            .UserID = mdiBusinessSuite2.USER_ID 'User ID
            .Password = mdiBusinessSuite2.PASSWORD 'Password

            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME 'Server Name
            .Database = mdiBusinessSuite2.DATABASE 'Database
            .UserID = mdiBusinessSuite2.USER_ID 'User ID
            .Password = mdiBusinessSuite2.PASSWORD 'Password
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET

        End With

        ' Both combo boxes are limited to the supplier company group of the current organization
        ' and must have these set before LoadDataSet fills them; sbrGetSelectString later reads
        ' their SelectedValue.
        With fcbCountryWithSupplier
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .LoadDataSet()
        End With

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME 'Server Name
            .Database = mdiBusinessSuite2.DATABASE 'Database
            .UserID = mdiBusinessSuite2.USER_ID 'User ID
            .Password = mdiBusinessSuite2.PASSWORD 'Password

            ' Relies on clsEagle having received its connection settings in the block above.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With
    End Sub

    Private Sub sbrControlSetting()
        ' Visits only the form's top-level controls here; sbrScanControl descends into nested
        ' ones.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctl As Control = ctlAllControl
        ' Tooltip text is looked up by this form's Name and the control's name.
        Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, ctl.Name)))

        ' Array.IndexOf compares Type objects for equality, so only controls whose exact type is
        ' listed in clsMDI.ContainerType are searched for children; a subclass of a listed type is
        ' not.
        If Array.IndexOf(clsMDI.ContainerType, ctl.GetType()) >= 0 Then
            For Each ctlContainer In ctl.Controls
                sbrScanControl(ctlContainer)
            Next
        End If
        ctl = Nothing
    End Sub

    Private Sub sbrApplyParameter()
        ' Passing sListBy lets each list type keep its own saved values.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", Me.sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    Private Sub sbrSaveParameter()
        With clsNebula
            ' Each key combines organization ID, form Name, control Name and sListBy, the same
            ' parts sbrApplyParameter restores by, so the title and note are kept per list type;
            ' the whole table is then written to PARAMETER_PATH.
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' Order matters: configuration runs before translation and parameter restore, sListBy is set
    ''' to the detail list before its saved values load, LoadAllYesNo fills the discontinued control
    ''' before sbrGetSelectString reads it, and bNotInitialize is set last so radio events are only
    ''' handled afterwards.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        Me.sListBy = "radSupplierDetail"
        sbrApplyParameter()
        aynDisconSupplier.LoadAllYesNo()
        sbrGetSelectString()
        bNotInitialize = True
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's Name out of the shared list of open forms.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the report document held for the life of the form.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Enforces a minimum size of 1016 by 656 by snapping back on every resize.
        If Width < 1016 Then Width = 1016
        If Height < 656 Then Height = 656
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSupplierIncharge.CheckedChanged, radSupplierCustom.CheckedChanged, radSupplierDetail.CheckedChanged, radSupplierMailLabel.CheckedChanged
        ' After loading, the sender's Name becomes sListBy and that list type's saved settings are
        ' applied.
        If bNotInitialize Then
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChange As New frmChangeLabel

        With frmChange
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText leaves everything as it was; otherwise the affected controls are
            ' retranslated and clsEagle is given the translation dataset again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
        End With
        frmChange.Dispose()

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpTip As New frmHelp

        With frmHelpTip
            ' Help is looked up with the form Name passed as both arguments.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items

            End With
            .ShowDialog()
        End With
        frmHelpTip.Dispose()
    End Sub

    ''' <summary>
    ''' For each list type, an organization-specific file is loaded into the existing document if it
    ''' exists; otherwise the document is disposed and replaced by the built-in report class, and
    ''' font, decimal and object settings are collected into a hashtable for the viewer.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer
            Select Case Me.sListBy
                Case "radSupplierDetail"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierDetail.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierDetail.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsSupplierDetail
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    ' Example: organization 2, country 5, field 0 and discontinued "No" give
                    ' "{Supplier.SupplierID} > 0 AND {Supplier.OrganizationID}=2 AND
                    ' {Communication.CountryID} =5 AND {Supplier.DisconSupplier}=False ".
                    sSelectionFormula = "{Supplier.SupplierID} > 0 AND {Supplier.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString() & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconSupplier

                Case "radSupplierIncharge"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierIncharge.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierIncharge.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsSupplierIncharge
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    sSelectionFormula = "{Supplier.SupplierID} > 0 AND {Supplier.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString() & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconSupplier

                Case "radSupplierMailLabel"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierLabel.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierLabel.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsSupplierLabel
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    ' Mail labels also require {Communication.Place} to be non-empty, so suppliers
                    ' with an empty place are left out.
                    sSelectionFormula = "{Supplier.SupplierID} > 0 AND {Communication.Place} <>'' AND {Supplier.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString() & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconSupplier

                ' The custom report has no built-in class, so this branch only acts when its file
                ' exists.
                Case "radSupplierCustom"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierCustom.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSupplierCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{Supplier.SupplierID} > 0 AND {Supplier.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString() & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconSupplier
                    End If
            End Select
            ' The viewer receives the report and header values, and CrystalReportSetting applies
            ' them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()

        End With

        With rptTargetReport
            ' The same header values and formula are also set directly on the report document.
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Title and note are saved only after a preview, under the current sListBy.
        sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A combo value of 0 means no filter on that field. The discontinued filter matches only the
    ''' exact texts "Yes" and "No"; any other text leaves it empty, so both kinds of supplier are
    ''' listed.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbCountryWithSupplier.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & CStr(Me.fcbCountryWithSupplier.SelectedValue)
        End If
        If CInt(fcbFieldWithSupplier.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(Me.fcbFieldWithSupplier.SelectedValue)
        End If
        Select Case aynDisconSupplier.Text
            Case "Yes"
                fsSelectByDisconSupplier = " AND {Supplier.DisconSupplier}=True "
            Case "No"
                fsSelectByDisconSupplier = " AND {Supplier.DisconSupplier}=False "
            Case Else
                fsSelectByDisconSupplier = ""
        End Select
    End Sub

End Class
