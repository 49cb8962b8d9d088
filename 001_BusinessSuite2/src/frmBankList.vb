' Builds and previews a bank list report. On load it passes the connection settings from
' mdiBusinessSuite2 to the helper objects and the report viewer, fills the country and field
' filter combos, applies translations and saved parameters, and then enables the radio-button
' handler. The name of the checked radio button is kept in sListBy. That value picks both the
' saved title and note and the report layout that Preview uses. Preview loads an
' organization-specific .rpt file when one exists, or else builds the compiled report class, and
' it combines the filter fragments from sbrGetSelectString into a Crystal selection formula. The
' report, title, note and formula go to both the viewer and the report document before the title
' and note are saved.
Option Explicit On 

Public Class frmBankList

    'Initiate class
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    'ReportParameter 
    Dim fsSelectByCountryID As String
    Dim fsSelectByFieldID As String
    Dim fsSelectByDisconBank As String
    Dim sSelectionFormula As String
    Dim sListBy As String
    ''' <summary>
    ''' Holds the settings table last made for a compiled report. Preview passes it to the viewer's
    ''' ReportObjectSetting.
    ''' </summary>
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until the end of Form_Load. radListBy_CheckedChanged exits while it is False, so
    ''' checked changes raised during load cannot overwrite sListBy or apply parameters a second
    ''' time.
    ''' </summary>
    Dim bNotInitialize As Boolean

    Private bCustomReport As Boolean

    Private ctlForm As Control, ctlContainer As Control
    ''' <summary>
    ''' One report document is reused for every preview. It is closed before each reload and closed
    ''' and disposed when the form has closed.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' The custom layout is offered only when its file exists for this organization. The ID is
    ''' padded to two digits, so ID 3 looks for "03lsBankCustom.rpt" in the program directory, while
    ''' ID 12 stays "12". The in-charge and mail-label layouts are shown only when the Contact2Lic
    ''' setting is true.
    ''' </summary>
    Private Sub sbrApplyConfig()
        If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankCustom.rpt") Then
            radBankCustom.Visible = True
        End If

        radBankIncharge.Visible = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic"))
        radBankMailLabel.Visible = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic"))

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

        ' The company group and organization filters are set before LoadDataSet, so the combo
        ' loads only countries that have bank companies in the current organization.
        With fcbCountryWithBank
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .LoadDataSet()
        End With


        With fcbFieldWithBank
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With


        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' The viewer's date format is an integer index read from the organization's stored
            ' "rfbReportDateFormat|Index" value.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With
    End Sub

    ''' <summary>
    ''' Starts the tooltip pass at the form's top-level controls. Nested controls are reached
    ''' through the recursion in sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Gives each control a tooltip from the help text stored under the form name and the control
    ''' name. It goes into child controls only when the control's exact runtime type is listed in
    ''' clsMDI.ContainerType, because Array.IndexOf matches Type objects exactly and a subclass of a
    ''' listed container is not matched.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the last saved control values for this organization and the current sListBy, so
    ''' each report layout can keep its own title and note.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Writes the title and note into the shared parameter table, then saves the whole table to
    ''' PARAMETER_PATH. sListBy is part of each key, so switching layouts does not overwrite the
    ''' values of another layout.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' The order of these steps matters. The combos and the clsEagle settings are set up by
    ''' sbrApplyConfig before anything reads them. sListBy gets its default before the saved
    ''' parameters are applied. aynDisconBank is loaded before sbrGetSelectString reads its text.
    ''' bNotInitialize is set last, so the radio handler stays inactive until setup is complete.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        sListBy = "radBankDetail"
        sbrApplyParameter()
        aynDisconBank.LoadAllYesNo()

        sbrGetSelectString()
        bNotInitialize = True
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Removes this form's name from the shared list of open forms while the form is closing.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any resize below 1016 by 656 snaps back to that minimum size.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radBankDetail.CheckedChanged, radBankIncharge.CheckedChanged, radBankMailLabel.CheckedChanged, radBankCustom.CheckedChanged
        If bNotInitialize = False Then Exit Sub
        ' The sender's control name becomes the key that btnPreview's Select Case compares
        ' against.
        sListBy = CType(sender, RadioButton).Name
        sbrApplyParameter()
    End Sub

    ''' <summary>
    ''' Opens the label editor for this form. Only a non-empty new text is applied to the affected
    ''' controls. After that, clsEagle.Translate is set again from the shared translation dataset.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fetches the help entry keyed by this form's name and shows its title and note in a modal
    ''' help dialog.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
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
    ''' Each layout first tries an external .rpt file named with the two-digit organization prefix.
    ''' If that file is missing, the previous document is closed and disposed and the compiled
    ''' report class is created instead. For a compiled report, the viewer also receives the user
    ''' translation table and a settings table. That table is built by feeding htCollectObject
    ''' through the font and decimal-place calls in turn.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htCollectObject As New Hashtable
        With crvReportViewer
            Select Case sListBy
                Case "radBankDetail"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankDetail.rpt") Then
                        rptTargetReport.Close()
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankDetail.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsBankDetail
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htCollectObject = clsMDI.換所有報告物件字型(htCollectObject, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htCollectObject = clsMDI.換數目報告物件小數點(htCollectObject, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htCollectObject, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    sbrGetSelectString()
                    ' Example: with organization 5, country 7, field 0 and the flag text "No", the
                    ' formula is "{Bank.BankID} > 0 AND {Bank.OrganizationID}=5 AND
                    ' {Communication.CountryID} =7 AND {Bank.DisconBank}=False ".
                    sSelectionFormula = "{Bank.BankID} > 0 AND {Bank.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconBank

                Case "radBankIncharge"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankIncharge.rpt") Then
                        rptTargetReport.Close()
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankIncharge.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsBankIncharge
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htCollectObject = clsMDI.換所有報告物件字型(htCollectObject, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htCollectObject = clsMDI.換數目報告物件小數點(htCollectObject, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htCollectObject, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    sbrGetSelectString()
                    sSelectionFormula = "{Bank.BankID} > 0 AND {Bank.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconBank

                Case "radBankMailLabel"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankLabel.rpt") Then
                        rptTargetReport.Close()
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankLabel.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsBankLabel
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htCollectObject = clsMDI.換所有報告物件字型(htCollectObject, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htCollectObject = clsMDI.換數目報告物件小數點(htCollectObject, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htCollectObject, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    sbrGetSelectString()
                    ' Mail labels also require a non-empty {Communication.Place}, which leaves out
                    ' banks that have no place value.
                    sSelectionFormula = "{Bank.BankID} > 0 AND {Communication.Place} <>'' AND {Bank.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconBank

                ' The custom layout has no compiled fallback, and its formula is built only when
                ' the file exists. Its radio button is made visible only when that same file is
                ' found at load time.
                Case "radBankCustom"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankCustom.rpt") Then
                        rptTargetReport.Close()
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsBankCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{Bank.BankID} > 0 AND {Bank.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconBank
                    End If
            End Select

            ' All viewer properties are assigned before CrystalReportSetting is called.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        ' The same values are also written straight onto the document as the parameters
        ' pfnCompany, pfnAddress, pfnTitle and pfnRemark, and the formula is set as its record
        ' selection.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Title and note are saved only after a preview, so edits that are never previewed are not
        ' stored.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A combo value of 0 adds no filter, and any other value is added as an equality test. The
    ''' discontinued-bank filter applies only when the control's text is exactly "Yes" or "No". Any
    ''' other text, including blank, leaves the filter out.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbCountryWithBank.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & CStr(fcbCountryWithBank.SelectedValue)
        End If

        If CInt(fcbFieldWithBank.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithBank.SelectedValue)
        End If


        Select Case aynDisconBank.Text
            Case "Yes"
                fsSelectByDisconBank = " AND {Bank.DisconBank}=True "
            Case "No"
                fsSelectByDisconBank = " AND {Bank.DisconBank}=False "
            Case Else
                fsSelectByDisconBank = ""
        End Select
    End Sub

End Class
