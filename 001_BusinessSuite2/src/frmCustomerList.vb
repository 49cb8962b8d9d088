' Shows a customer listing form that previews one of four Crystal report layouts, chosen by radio
' buttons and filtered by country, field and discontinued status. Form_Load configures the helper
' objects and combo boxes, restores saved title and note values for the default layout, and only
' then sets bNotInitialize so that radio button changes start reloading parameters.
' btnPreview_Click loads an organization-specific .rpt file if one exists, or else creates a
' built-in report class and applies font and decimal settings to it. It then builds the selection
' formula from the filter fragments produced by sbrGetSelectString and gives the same header
' values to both the viewer and the report document. sListBy holds the selected radio button's
' name, which picks the layout and forms part of the key for the saved title and note.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Windows.Forms
Imports System.IO
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmCustomerList
    ''' <summary>
    ''' Receives connection settings and TRANSLATE_DATASET in sbrApplyConfig before any other use,
    ''' and later supplies the company name and location text for the report header.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Each of these three fragments is either empty or starts with " AND ", so btnPreview_Click
    ''' can append them directly to the base formula; sbrGetSelectString recomputes them.
    ''' </summary>
    Private fsSelectByCountryID As String
    Private fsSelectByFieldID As String
    Private fsSelectByDisconCustomer As String
    ''' <summary>
    ''' Built in btnPreview_Click. In the custom case it is assigned only when the custom file
    ''' exists.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked layout radio button; it selects the Case in btnPreview_Click and is part
    ''' of the key under which the title and note are stored and restored.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until the end of Form_Load, so CheckedChanged events raised during setup do not
    ''' change sListBy or reload parameters.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    'Scan Control
    Private ctlForm As Control
    Private ctlContainer As Control

    'Report Object
    Private rptTargetReport As New ReportDocument
    Private objReportObject As ReportObject
    Private objTextObject As TextObject
    Private objFieldObject As FieldObject
    Private objBlobFieldObject As BlobFieldObject
    Private objLineObject As LineObject
    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    Private Sub sbrApplyConfig()

        '***Custom Report
        If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerCustom.rpt") Then
            radCustomerCustom.Visible = True
        End If

        '***Config
        radCustomerIncharge.Visible = CONFIG_HASHTABLE.Item("Contact2Lic")
        radCustomerMailLabel.Visible = CONFIG_HASHTABLE.Item("Contact2Lic")


        '***Eagle         
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
        End With

        '***MDI
        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With

        '***Country
        With fcbCountryWithCustomer
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithCompany
            ' LoadDataSet runs after the display field and company-group filters are assigned.
            .LoadDataSet()
        End With

        '***Field
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        '***Report
        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            ' The viewer's date format comes from clsEagle for the current organization.
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID)
        End With

    End Sub

    ''' <summary>
    ''' Runs only when SHOW_TOOL_TIP is set, and visits each top-level control of the form.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recursive. It descends only into controls whose type appears in clsMDI.ContainerType. The
    ''' tooltip text comes from clsMDI.載幫助, keyed by form name and control name, and passes through
    ''' clsEagle.譯句子.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then  'The container may be added in listing controlarray 
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the last saved control values for the current sListBy, so each layout keeps its own
    ''' title and note. It is called at load and whenever the layout changes.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores the title and note under keys built from organization, form name, control name and
    ''' sListBy, then writes the whole PARAMETER_HASHTABLE to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' Order matters here: config must load the combo boxes before sbrGetSelectString reads them,
    ''' and sListBy must be set and parameters applied before bNotInitialize turns on.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        sbrApplyConfig()
        If SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        sListBy = "radCustomerDetail"
        sbrApplyParameter()
        ' Loads the yes/no choices before sbrGetSelectString reads aynDisconCustomer.Text.
        aynDisconCustomer.LoadAllYesNo()
        sbrGetSelectString()
        bNotInitialize = True
        clsEagle.讀組織(ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from FORM_OPEN_ARRAYLIST.
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases whichever report document was loaded last.
        rptTargetReport.Close()
    End Sub

    ''' <summary>
    ''' Keeps a minimum size of 1016 by 656; resizing to 900 wide snaps the width back to 1016.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If

        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four layout radio buttons. The sender's Name becomes sListBy, and the saved
    ''' parameters for that layout are applied.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCustomerDetail.CheckedChanged, radCustomerIncharge.CheckedChanged, radCustomerMailLabel.CheckedChanged, radCustomerCustom.CheckedChanged
        If bNotInitialize Then
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmLabel As New frmChangeLabel

        With frmLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText leaves everything unchanged. Otherwise the affected controls are
            ' retranslated, and clsEagle.Translate is assigned TRANSLATE_DATASET again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            ' Passes the form name as both arguments, then reads the title and note from
            ' psHelpTipTitle and psHelpTipNote.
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
        Dim htReportSetting As New Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radCustomerDetail"
                    ' An override file such as "12lsCustomerDetail.rpt" for organization 12 is
                    ' loaded as it is. Only the built-in fallback gets the user translation text
                    ' and the font and decimal settings below.
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerDetail.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerDetail.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport = New lsCustomerDetail
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        '***字型
                        htReportSetting = clsMDI.換所有報告物件字型(htReportSetting, rptTargetReport, FONT_REPORT)

                        '***數目的小數點
                        htReportSetting = clsMDI.換數目報告物件小數點(htReportSetting, rptTargetReport)
                        ' Adds the report object settings for this organization to the same
                        ' hashtable, using a value taken by clsNebula.取最後資料 from the report's
                        ' ToString text.
                        htReportSetting = clsEagle.維散列表_報告物件設定(htReportSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportSetting
                    End If
                    sbrGetSelectString()
                    ' With organization 5, country 3, field 0 and "No" chosen, this gives
                    ' "{Customer.CustomerID} >0 AND {Customer.OrganizationID}=5 AND
                    ' {Communication.CountryID} =3 AND {Customer.DisconCustomer}=False ".
                    sSelectionFormula = "{Customer.CustomerID} >0 AND {Customer.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconCustomer

                Case "radCustomerIncharge"
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerIncharge.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerIncharge.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport = New lsCustomerIncharge
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        '***字型
                        htReportSetting = clsMDI.換所有報告物件字型(htReportSetting, rptTargetReport, FONT_REPORT)

                        '***數目的小數點
                        htReportSetting = clsMDI.換數目報告物件小數點(htReportSetting, rptTargetReport)
                        htReportSetting = clsEagle.維散列表_報告物件設定(htReportSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportSetting
                    End If
                    sbrGetSelectString()
                    sSelectionFormula = "{Customer.CustomerID} >0 AND {Customer.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconCustomer

                Case "radCustomerMailLabel"
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerLabel.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerLabel.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport = New lsCustomerLabel
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        '***字型
                        htReportSetting = clsMDI.換所有報告物件字型(htReportSetting, rptTargetReport, FONT_REPORT)

                        '***數目的小數點
                        htReportSetting = clsMDI.換數目報告物件小數點(htReportSetting, rptTargetReport)
                        htReportSetting = clsEagle.維散列表_報告物件設定(htReportSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = htReportSetting
                    End If
                    sbrGetSelectString()
                    ' The label layout also excludes records whose Communication.Place is empty.
                    sSelectionFormula = "{Customer.CustomerID} >0 AND {Communication.Place} <>'' AND {Customer.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconCustomer

                ' Has no built-in fallback; the report is loaded and the formula built only if the
                ' override file exists.
                Case "radCustomerCustom"
                    If File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerCustom.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{Customer.CustomerID} >0 AND {Customer.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCountryID & fsSelectByFieldID & fsSelectByDisconCustomer
                    End If
            End Select

            ' The viewer gets the header text and formula, and the lines below set the same values
            ' as report parameters and as the record selection formula.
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

        ' Saves the title and note on every preview, under the current sListBy.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A SelectedValue of 0 means no filter; a Nothing value also converts to 0 through CInt.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbCountryWithCustomer.SelectedValue) = 0 Then
            fsSelectByCountryID = ""
        Else
            fsSelectByCountryID = " AND {Communication.CountryID} =" & CStr(fcbCountryWithCustomer.SelectedValue)
        End If

        If CInt(fcbFieldWithCustomer.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithCustomer.SelectedValue)
        End If

        ' Only the exact texts "Yes" and "No" add a filter; any other text, including empty,
        ' leaves the discontinued status unfiltered.
        Select Case aynDisconCustomer.Text
            Case "Yes"
                fsSelectByDisconCustomer = " AND {Customer.DisconCustomer}=True "
            Case "No"
                fsSelectByDisconCustomer = " AND {Customer.DisconCustomer}=False "
            Case Else
                fsSelectByDisconCustomer = ""
        End Select
    End Sub

End Class
