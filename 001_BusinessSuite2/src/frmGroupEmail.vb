' Gathers the email addresses of a chosen group of banks, suppliers, customers, companies,
' employees or persons and passes them to the default mail program as a mailto link. The caller
' sets the Friend r-fields first, because Load reads them once to pick a clsEagle query and a SQL
' filter. Load turns the returned DataSets into the "; "-separated strings sCompanyEmail and
' sPersonEmail, and the two checkboxes later choose which of the two strings appear in
' txtEmailAddress. Closing checks the change flags, may ask before quitting, and removes the
' form's name from the shared open-form list. A separate routine sends a short fixed HTML message
' over SMTP and records the outcome in bEmailSuccess.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports NebulaClassLibrary
Public Class frmGroupEmail

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Each string holds addresses that end in "; ". The textbox shows one string or both joined,
    ''' according to the checkboxes.
    ''' </summary>
    Private sCompanyEmail As String
    Private sPersonEmail As String
    ''' <summary>
    ''' Holds a SQL fragment chosen in Load from reCompanyGroup. It starts with " AND " so that it
    ''' can be added to an existing WHERE clause, and it is empty for All. In this form it is passed
    ''' only to the Person query.
    ''' </summary>
    Private fs濾CompanyGroup As String

    ''' <summary>
    ''' Stays False until the end of Load, so the checkbox and change handlers return at once while
    ''' Load sets up controls. For example, setting chkInchargePerson.Checked in Load does not
    ''' re-read the emails.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bFieldSelect As Boolean
    Private bKeyUpEvent As Boolean
    Private bCellChange As Boolean
    Private bReset As Boolean
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Closing reads these two flags to decide whether to ask before quitting.
    ''' </summary>
    Private bInstructionChanged As Boolean
    Private bItemChanged As Boolean
    Private bReadInstruction As Boolean
    Private bEmailSuccess As Boolean

    ''' <summary>
    ''' In the Bank, Supplier, Customer and Company cases, Load fills dsCompanyEmail, and
    ''' sbrReadDataSet_PersonEmail walks it again to look up each company's in-charge persons.
    ''' </summary>
    Private dsCompanyEmail As DataSet
    Private dsPersonEmail As DataSet

    ''' <summary>
    ''' These row fields serve as loop variables, so every loop that uses them overwrites the shared
    ''' value.
    ''' </summary>
    Private rwCompanyEmail As DataRow
    Private rwPersonEmail As DataRow

    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Chooses which query Load runs and which table name the two readers expect. Organization and
    ''' Incharge have no case in Load, so neither DataSet is filled for them and the textbox stays
    ''' empty.
    ''' </summary>
    Friend Enum eMaster
        Bank
        Supplier
        Customer
        Organization
        Company
        Employee
        Person
        Incharge
    End Enum
    ''' <summary>
    ''' Load turns the selected value into fs濾CompanyGroup.
    ''' </summary>
    Public Enum eCompanyGroup
        All
        Unspecified
        Bank
        Supplier
        Customer
        Organization
    End Enum

    ''' <summary>
    ''' These fields are inputs that the opener sets before the form is shown. They are read only
    ''' during Load.
    ''' </summary>
    Friend riFieldID As Int32
    Friend riCountryID As Int32
    Friend rsCompanyNameBranch As String
    Friend rsFullName As String
    Friend rbDisconBnkSupCusOrg As Boolean
    Friend rbDisconPerIchEmp As Boolean
    Friend rbAllOrganization As Boolean
    Friend reMaster As eMaster
    Friend reCompanyGroup As eCompanyGroup

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Copies the connection, data-directory and translation settings from mdiBusinessSuite2 into
    ''' both helper objects. Load runs this first so that the later queries and translations use
    ''' those settings.
    ''' </summary>
    Private Sub sbrApplyOption()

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

    End Sub

    Private Sub sbrApplyConfig()

    End Sub

    ''' <summary>
    ''' Attaches a tooltip to every top-level control. Controls inside containers are reached by the
    ''' recursion in sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next

    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            ' The tooltip text is looked up by form name and control name through clsMDI, then
            ' passed through clsEagle's translation.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' The scan descends only into controls whose exact runtime type is listed in
            ' clsMDI.ContainerType. A subclass of a listed type is not matched.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub

    ''' <summary>
    ''' The order matters here. Settings are applied, controls are translated, the filter is built,
    ''' the emails are queried and read, and only then is bNotInitialize set.
    ''' </summary>
    Private Sub frmGroupEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()

        sbrApplyConfig()

        ' Tooltips are built only when SHOW_TOOL_TIP is on.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' For example, reCompanyGroup = Supplier gives " AND SupplierID >0 ", which the Person
        ' query receives.
        Select Case reCompanyGroup
            Case eCompanyGroup.All
                fs濾CompanyGroup = ""
            Case eCompanyGroup.Unspecified
                ' Unspecified matches persons who have none of the four IDs set.
                fs濾CompanyGroup = " AND (BankID IS NULL AND SupplierID IS NULL AND CustomerID IS NULL AND EmployeeID IS NULL) "
            Case eCompanyGroup.Bank
                fs濾CompanyGroup = " AND BankID >0 "
            Case eCompanyGroup.Supplier
                fs濾CompanyGroup = " AND SupplierID >0 "
            Case eCompanyGroup.Customer
                fs濾CompanyGroup = " AND CustomerID >0 "
            Case eCompanyGroup.Organization
                ' Organization uses >=0, so an EmployeeID of 0 also matches. Under SQL comparison
                ' rules a NULL EmployeeID does not match.
                fs濾CompanyGroup = " AND EmployeeID >=0 "
        End Select

        With clsEagle
            Select Case reMaster
                Case eMaster.Bank
                    dsCompanyEmail = .選銀行電郵(riFieldID, riCountryID, mdiBusinessSuite2.ORGANIZATION_ID, rsCompanyNameBranch, rbDisconBnkSupCusOrg, EagleClass.ePOP.ALL)
                    Call sbrReadDataSet_CompanyEmail()
                Case eMaster.Supplier
                    dsCompanyEmail = .選供應商電郵(riFieldID, riCountryID, mdiBusinessSuite2.ORGANIZATION_ID, rsCompanyNameBranch, rbDisconBnkSupCusOrg, EagleClass.ePOP.ALL)
                    Call sbrReadDataSet_CompanyEmail()
                Case eMaster.Customer
                    dsCompanyEmail = .選客戶電郵(riFieldID, riCountryID, mdiBusinessSuite2.ORGANIZATION_ID, rsCompanyNameBranch, rbDisconBnkSupCusOrg, EagleClass.ePOP.ALL)
                    Call sbrReadDataSet_CompanyEmail()
                Case eMaster.Company
                    ' When rbAllOrganization is set, the company query receives -1 in place of the
                    ' current ORGANIZATION_ID.
                    If rbAllOrganization Then
                        dsCompanyEmail = .選公司電郵(riFieldID, riCountryID, -1, rsCompanyNameBranch, rbDisconBnkSupCusOrg, EagleClass.ePOP.ALL)
                    Else
                        dsCompanyEmail = .選公司電郵(riFieldID, riCountryID, mdiBusinessSuite2.ORGANIZATION_ID, rsCompanyNameBranch, rbDisconBnkSupCusOrg, EagleClass.ePOP.ALL)
                    End If
                    Call sbrReadDataSet_CompanyEmail()
                Case eMaster.Employee
                    ' Employees and persons have no company level, so the in-charge box is forced
                    ' on and hidden. Its CheckedChanged handler returns early because
                    ' bNotInitialize is still False.
                    chkInchargePerson.Checked = True
                    chkInchargePerson.Visible = False
                    dsPersonEmail = .選員工電郵(riCountryID, mdiBusinessSuite2.ORGANIZATION_ID, rsFullName, rbDisconPerIchEmp, EagleClass.ePOP.ALL)
                    Call sbrReadDataSet_PersonEmail()
                Case eMaster.Person
                    chkInchargePerson.Checked = True
                    chkInchargePerson.Visible = False
                    dsPersonEmail = .選人物電郵(riCountryID, mdiBusinessSuite2.ORGANIZATION_ID, rsFullName, rbDisconPerIchEmp, fs濾CompanyGroup, EagleClass.ePOP.ALL)
                    Call sbrReadDataSet_PersonEmail()
            End Select

        End With

        ' Example: sCompanyEmail "a@x; " and sPersonEmail "b@y; " give "a@x; b@y; ". In VB an
        ' unset string concatenates as empty, so only one part shows when the other was never
        ' built.
        txtEmailAddress.Text = sCompanyEmail & sPersonEmail

        ' Only after this point do the checkbox and change handlers react to events.
        bNotInitialize = True
        Call sbrDataGuard()
        Call sbrVariable()

    End Sub

    Private Sub frmGroupEmail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' The prompt appears only if a change flag was set after initialisation. Answering No
        ' cancels the close and keeps the form's name in the open-form list.
        If bInstructionChanged Or bItemChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
                              MsgBoxStyle.YesNo, _
                              clsEagle.譯句子("Exit Purchase Order Lite"))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                ' On every close that goes ahead, with or without a prompt, the form's name is
                ' removed from FORM_OPEN_ARRAYLIST.
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' Handles all four combinations of the two checkboxes. Whenever the in-charge box is on,
    ''' sPersonEmail is rebuilt from scratch, while sCompanyEmail keeps the value built in Load.
    ''' </summary>
    Private Sub chkCompanyInchargePerson_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompany.CheckedChanged, chkInchargePerson.CheckedChanged

        If bNotInitialize = False Then Return

        If chkCompany.Checked = True Then
            If chkInchargePerson.Checked = True Then
                'Company true, Incharge person true
                Call sbrReadDataSet_PersonEmail()
                txtEmailAddress.Text = sCompanyEmail & sPersonEmail
            Else
                'Company y,  Incharge n
                txtEmailAddress.Text = sCompanyEmail
            End If
        Else
            If chkInchargePerson.Checked = True Then
                'Company n, incharge y
                Call sbrReadDataSet_PersonEmail()
                txtEmailAddress.Text = sPersonEmail
            Else
                'company n, incharge n
                txtEmailAddress.ResetText()
            End If
        End If

    End Sub

    Private Sub lnkSendEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSendEmail.LinkClicked
        Try
            ' The To option puts the list straight after "mailto:". The CC and BCC options leave
            ' the recipient empty and pass the list as a query parameter.
            If radTo.Checked Then
                Process.Start("mailto:" & txtEmailAddress.Text)
            ElseIf radCC.Checked Then
                Process.Start("mailto:?cc=" & txtEmailAddress.Text)
            Else
                Process.Start("mailto:?bcc=" & txtEmailAddress.Text)
            End If
        Catch ex As Exception
            ' Where no mail program is registered, the error is shown and the form stays open.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Records an instruction change, except before initialisation, during a reset, while text is
    ''' being written by code (bToTextSub), or while instructions are being read.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bNotInitialize = False Then Return
        If bReset Then Return
        If bToTextSub Then Return
        If bReadInstruction Then Return
        bInstructionChanged = True

    End Sub

    ''' <summary>
    ''' Works like Instruction_Changed, but without the bReadInstruction check.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bNotInitialize = False Then Return
        If bReset Then Return
        If bToTextSub Then Return
        bItemChanged = True
    End Sub

    ''' <summary>
    ''' The dialog scans this form and returns the control to relabel, together with the new text.
    ''' Nothing is applied when rsNewText is empty. With rbReverse set, every control on the form is
    ''' translated again afterwards.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelp As New frmHelp
        With frmHelp
            ' Loads the help entry for this form into clsEagle's psHelpTipTitle and psHelpTipNote,
            ' which are then copied into the dialog.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With

    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds sCompanyEmail from the table that matches reMaster. Blank or whitespace-only emails
    ''' are skipped. Example: rows "a@x", " " and "b@y" give "a@x; b@y; ". For Employee and Person
    ''' the string ends as "".
    ''' </summary>
    Private Sub sbrReadDataSet_CompanyEmail()

        sCompanyEmail = ""
        Select Case reMaster
            Case eMaster.Bank
                For Each rwCompanyEmail In dsCompanyEmail.Tables("dtBankEmail").Rows
                    If CStr(rwCompanyEmail.Item("Email")).Trim <> "" Then
                        sCompanyEmail &= CStr(rwCompanyEmail.Item("Email")) & "; "
                    End If
                Next
            Case eMaster.Supplier
                For Each rwCompanyEmail In dsCompanyEmail.Tables("dtSupplierEmail").Rows
                    If CStr(rwCompanyEmail.Item("Email")).Trim <> "" Then
                        sCompanyEmail &= CStr(rwCompanyEmail.Item("Email")) & "; "
                    End If
                Next
            Case eMaster.Customer
                For Each rwCompanyEmail In dsCompanyEmail.Tables("dtCustomerEmail").Rows
                    If CStr(rwCompanyEmail.Item("Email")).Trim <> "" Then
                        sCompanyEmail &= CStr(rwCompanyEmail.Item("Email")) & "; "
                    End If
                Next
            Case eMaster.Company
                For Each rwCompanyEmail In dsCompanyEmail.Tables("dtCompanyEmail").Rows
                    If CStr(rwCompanyEmail.Item("Email")).Trim <> "" Then
                        sCompanyEmail &= CStr(rwCompanyEmail.Item("Email")) & "; "
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' In the company cases, this runs one in-charge query per company row, keyed by that row's
    ''' CompanyID, and appends each result row's Email as it stands. In the Employee and Person
    ''' cases it only re-reads the dsPersonEmail that Load filled, skipping blank addresses.
    ''' </summary>
    Private Sub sbrReadDataSet_PersonEmail()
        sPersonEmail = ""
        With clsEagle
            Select Case reMaster
                Case eMaster.Bank
                    For Each rwCompanyEmail In dsCompanyEmail.Tables("dtBankEmail").Rows
                        ' Each call replaces dsPersonEmail, so after the loop it holds only the
                        ' last company's in-charge rows.
                        dsPersonEmail = .選負責人電郵(CInt(rwCompanyEmail.Item("CompanyID")), rbDisconPerIchEmp, EagleClass.ePOP.ALL)
                        For Each rwPersonEmail In dsPersonEmail.Tables("dtInchargeEmail").Rows
                            sPersonEmail &= CStr(rwPersonEmail.Item("Email")) & "; "
                        Next
                    Next
                Case eMaster.Supplier
                    For Each rwCompanyEmail In dsCompanyEmail.Tables("dtSupplierEmail").Rows
                        dsPersonEmail = .選負責人電郵(CInt(rwCompanyEmail.Item("CompanyID")), rbDisconPerIchEmp, EagleClass.ePOP.ALL)
                        For Each rwPersonEmail In dsPersonEmail.Tables("dtInchargeEmail").Rows
                            sPersonEmail &= CStr(rwPersonEmail.Item("Email")) & "; "
                        Next
                    Next
                Case eMaster.Customer
                    For Each rwCompanyEmail In dsCompanyEmail.Tables("dtCustomerEmail").Rows
                        dsPersonEmail = .選負責人電郵(CInt(rwCompanyEmail.Item("CompanyID")), rbDisconPerIchEmp, EagleClass.ePOP.ALL)
                        For Each rwPersonEmail In dsPersonEmail.Tables("dtInchargeEmail").Rows
                            sPersonEmail &= CStr(rwPersonEmail.Item("Email")) & "; "
                        Next
                    Next
                Case eMaster.Company
                    For Each rwCompanyEmail In dsCompanyEmail.Tables("dtCompanyEmail").Rows
                        dsPersonEmail = .選負責人電郵(CInt(rwCompanyEmail.Item("CompanyID")), rbDisconPerIchEmp, EagleClass.ePOP.ALL)
                        For Each rwPersonEmail In dsPersonEmail.Tables("dtInchargeEmail").Rows
                            sPersonEmail &= CStr(rwPersonEmail.Item("Email")) & "; "
                        Next
                    Next
                Case eMaster.Employee
                    For Each rwPersonEmail In dsPersonEmail.Tables("dtEmployeeEmail").Rows
                        If CStr(rwPersonEmail.Item("Email")).Trim <> "" Then
                            sPersonEmail &= CStr(rwPersonEmail.Item("Email")) & "; "
                        End If
                    Next
                Case eMaster.Person
                    For Each rwPersonEmail In dsPersonEmail.Tables("dtPersonEmail").Rows
                        If CStr(rwPersonEmail.Item("Email")).Trim <> "" Then
                            sPersonEmail &= CStr(rwPersonEmail.Item("Email")) & "; "
                        End If
                    Next
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Sends a fixed HTML message to sContactEmail over SMTP with explicit credentials.
    ''' bEmailSuccess is True only if Send returns without an exception.
    ''' </summary>
    Protected Sub sbrSendEmail(ByVal iSoftwareID As Int32, _
                               ByVal iLicenseID As Int32, _
                               ByVal sProgramName As String, _
                               ByVal sVersion As String, _
                               ByVal iurlPAD As String, _
                               ByVal sContactEmail As String, _
                               ByVal bDomainBanned As Boolean, _
                               ByVal bSoftwareSuspend As Boolean, _
                               ByVal bSoftwareBanned As Boolean)


        ' The address format is checked by clsNebula first. An invalid address gets a message box
        ' and no send attempt.
        If clsNebula.查電郵址格式(sContactEmail) Then

            ' The flag is reset before the attempt, so a failed send cannot leave an earlier True
            ' in place.
            bEmailSuccess = False

            Dim msgMail As Net.Mail.MailMessage
            Dim ebdHTMLbody As New System.Text.StringBuilder

            msgMail = Nothing
            Dim smtpServer As New Net.Mail.SmtpClient("smtpout.secureserver.net")
            Dim authInfo As New System.Net.NetworkCredential("support@vendor.example", "<SMTP_PASSWORD>")

            ' Turning default credentials off before assigning Credentials makes the client use
            ' the explicit NetworkCredential.
            smtpServer.UseDefaultCredentials = False

            smtpServer.Credentials = authInfo

            ebdHTMLbody.Append(vbCrLf)
            ebdHTMLbody.Append("Support Team <br/>" & vbCrLf)

            ' The subject ends with the program name, the version and "Accepted". For example,
            ' sProgramName "Suite" and sVersion "2.1" give a subject ending "Suite 2.1 Accepted".
            msgMail = New Net.Mail.MailMessage("support@vendor.example", sContactEmail, "Vendor  - " & sProgramName & " " & sVersion & " Accepted", ebdHTMLbody.ToString)
            msgMail.IsBodyHtml = True

            Try
                smtpServer.Send(msgMail)
                ' The flag becomes True only after Send returns. Any exception shows its message
                ' and leaves the flag False.
                bEmailSuccess = True
                msgMail.Dispose()
            Catch exError As Exception
                MsgBox(exError.Message)
                bEmailSuccess = False
            End Try
        Else
            bEmailSuccess = False
            MsgBox("Email Address validation failed.")
        End If
    End Sub

    Private Function fxInstructionDataError() As Boolean

    End Function

    Private Function fxItemDataError() As Boolean

    End Function

    Private Sub sbrDataGuard()

    End Sub
End Class
