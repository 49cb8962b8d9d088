' Edits "in charge" records, each linking a person to the company in riCompanyID with a
' department, a job title and a note. Picking a row in grdIncharge loads an existing record into
' the fields. Picking a row in grdPerson loads a person with iInchargeID set to zero, ready to be
' added as a new record. Add, Correct and Delete write through clsEagle, then reload the grids and
' refill or reset the fields. The flags bNotInitialize, bToTextSub, bReset and bCellChange stop
' change tracking and button updates while the form fills its own fields, and sbrDataGuard
' re-enables the buttons after each step.
Imports NebulaClassLibrary

Public Class frmIncharge
    Inherits System.Windows.Forms.Form

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Holds the selection from before a department or title editor dialog, so it can be selected
    ''' again after the list reloads.
    ''' </summary>
    Private iLastDepartmentID As Int32
    Private iLastTitleID As Int32
    ''' <summary>
    ''' iPersonID and iInchargeID identify the current person and record, with zero meaning none;
    ''' sbrDataGuard and the database calls read them.
    ''' </summary>
    Private iPersonID As Int32
    Private iInchargeID As Int32
    ''' <summary>
    ''' Names the step batSupportAdd is running, so its error message shows which list failed.
    ''' </summary>
    Private sSupportName As String
    ''' <summary>
    ''' Holds the name of the checked radio button; batReload_grdPerson turns it into a
    ''' company-group filter.
    ''' </summary>
    Private sGroup As String
    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being checked; this
    ''' keeps the reload to the checked one.
    ''' </summary>
    Private bRadioBoxCheckStatus As Boolean
    Private bNotInitialize As Boolean '// when loading, do not apply datachanged if true
    Private bCellChange As Boolean '// avoid MouseUp after CurrentCellChanged
    Private bReset As Boolean
    Private bToTextSub As Boolean '// avoid datachange set true when text was translate to grid
    ''' <summary>
    ''' Set only by Particular_Changed for user edits; the Closing handler asks for confirmation
    ''' while it is true.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Set by batSupportAdd when a step throws, so Add and Correct skip the main write.
    ''' </summary>
    Private bErrorCaught As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    Private ctlForm As Windows.Forms.Control
    Private ctlContainer As Windows.Forms.Control

    ''' <summary>
    ''' Set by the caller before showing the form; riCompanyID filters grdIncharge and goes into
    ''' each add or correct call.
    ''' </summary>
    Friend riCompanyID As Int32
    Friend riCompanyCmmID As Int32

    ''' <summary>
    ''' Connection settings, options, rights and the open-form list are all read from this instance.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only when MDI.DESIGN is true, puts the current ids in the caption so the state can be
    ''' watched while testing.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN = True Then Me.Text = "IchID: " & iInchargeID & " PerID:" & iPersonID & " rComCmmID:" & riCompanyCmmID
    End Sub


    ''' <summary>
    ''' Copies connection and translation settings into both helpers before any data is loaded.
    ''' chkAllOrganization is shown only when the Edition config entry is "Professional" and the
    ''' user has RIGHT_GLOBAL.
    ''' </summary>
    Private Sub sbrApplyOption()
        With MDI
            With clsEagle
                .ServerName = MDI.SERVER_NAME
                .Database = MDI.DATABASE
                .UserID = MDI.USER_ID
                .Password = MDI.PASSWORD
                .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
                .Translate = MDI.TRANSLATE_DATASET
                If CStr(MDI.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                    If MDI.RIGHT_GLOBAL Then Me.chkAllOrganization.Visible = True Else Me.chkAllOrganization.Visible = False
                    '// 導入版不能有全球權限
                Else
                    Me.chkAllOrganization.Visible = False
                End If
            End With

            With clsMDI
                .ServerName = MDI.SERVER_NAME
                .Database = MDI.DATABASE
                .UserID = MDI.USER_ID
                .Password = MDI.PASSWORD
                .HelpTipDataSet = MDI.HELPTIP_DATASET
            End With
        End With
    End Sub


    ''' <summary>
    ''' Sets the grid filters ahead of the first load. grdIncharge covers all organizations for
    ''' riCompanyID. grdPerson starts limited to the user's organization, excludes discontinued
    ''' persons and shows all company groups, which matches the "radAll" default that Load writes to
    ''' sGroup.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbDepartmentName
            .DisplayField = FieldComboBox.eField.DepartmentName
            .LoadDataSet()
        End With

        With fcbTitleName
            .DisplayField = FieldComboBox.eField.TitleName
            .LoadDataSet()
        End With

        With grdIncharge
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
            .FindByMasterORGANIZATION_IDs = InchargeGrid.eORGANIZATION_ID.All
            .FindByCompanyID = riCompanyID
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
        End With

        With grdPerson
            .ShowColumn = PersonGrid.eGridStyle.NameList_Auto
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .FindByDisconPerson = PersonGrid.eBoolean.No
            .濾CompanyGroup = PersonGrid.eCompanyGroup.All
            .ShowColumn = PersonGrid.eGridStyle.NameList_Auto
        End With
    End Sub


    ''' <summary>
    ''' Starts the tooltip scan at each top-level control; sbrScanControl walks the nested ones.
    ''' </summary>
    Private Sub sbrControlSetting()
        With Me
            For Each ctlForm In .Controls
                Call sbrScanControl(ctlForm)
            Next
        End With
    End Sub


    ''' <summary>
    ''' Gives the control its tooltip, then recurses into its children only when its exact type
    ''' appears in clsMDI.ContainerType. A subclass of a listed type does not match, so its children
    ''' get no tooltips.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Windows.Forms.Control)
        With ctlAllControl
            '// scan control
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            '// have to do same search for child control
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                '// means this control is type of container, need to scan control in it
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Options come first because the combo boxes and grids need the connection settings.
    ''' bNotInitialize becomes true only after both grids have loaded, so cell, radio and text
    ''' events raised while loading do nothing. The fields are then filled from the current
    ''' grdIncharge row.
    ''' </summary>
    Private Sub frmIncharge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '/// apply EagleClass options
        Call sbrApplyOption()

        '/// apply config
        Call sbrApplyConfig()

        '/// prepare tooltip help for all controls
        If MDI.SHOW_TOOL_TIP = True Then Call sbrControlSetting()

        '/// change label
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        '//load data
        grdIncharge.LoadIncharge()
        grdPerson.LoadPerson()
        ' From here on, grid, radio and checkbox events update the fields and buttons.
        bNotInitialize = True


        '//show info
        Call sbrToText_InchargeGrid()
        ' Matches the all-groups filter that sbrApplyConfig gave grdPerson.
        sGroup = "radAll"

        '//set current is no change
        bDataChanged = False
        Call sbrDataGuard()
        sbrVariable()
        Me.grdPerson.Focus()
    End Sub


    ''' <summary>
    ''' Asks only when unsaved edits exist. Answering No cancels the close and leaves the form's
    ''' name in MDI.FORM_OPEN_ARRAYLIST; otherwise the name is removed.
    ''' </summary>
    Private Sub frmIncharge_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged = True Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub


    ''' <summary>
    ''' Reacts only after loading and when the grid reports NotLoadDataSet. It sets bCellChange so
    ''' the MouseUp that follows the same click does not repeat the refresh.
    ''' </summary>
    Private Sub grdIncharge_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIncharge.CurrentCellChanged
        If grdIncharge.NotLoadDataSet = True And bNotInitialize Then
            bCellChange = True
            sbrToText_InchargeGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub


    ''' <summary>
    ''' Refreshes when a click did not move the cell, for example clicking the current row again,
    ''' which reloads its values over any unsaved edits. It then clears the flag for the next click.
    ''' </summary>
    Private Sub grdIncharge_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdIncharge.MouseUp
        If Not bCellChange Then
            sbrToText_InchargeGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub


    ''' <summary>
    ''' Selecting a person zeroes iInchargeID, so sbrDataGuard offers Add only.
    ''' </summary>
    Private Sub grdPerson_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPerson.CurrentCellChanged
        If grdPerson.NotLoadDataSet = True And bNotInitialize Then
            bCellChange = True
            sbrToText_PersonGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub


    ''' <summary>
    ''' Same click handling as the grdIncharge MouseUp, but refills the fields from the person grid.
    ''' </summary>
    Private Sub grdPerson_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPerson.MouseUp
        If Not bCellChange Then
            sbrToText_PersonGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub


    ''' <summary>
    ''' Handles both grids. It clears a flag that a CurrentCellChanged left set when no
    ''' MouseUp followed.
    ''' </summary>
    Private Sub grdInchargePerson_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIncharge.Leave, grdPerson.Leave
        bCellChange = False
    End Sub


    ''' <summary>
    ''' The button being cleared sets bRadioBoxCheckStatus false and skips the work, so the grid
    ''' reloads once per switch, under the newly checked button's name.
    ''' </summary>
    Private Sub radPersonFrom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSupplierNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radBankNameBranch.CheckedChanged, radUnspecified.CheckedChanged, radAll.CheckedChanged
        If sender.GetType() Is GetType(System.Windows.Forms.RadioButton) Then
            bRadioBoxCheckStatus = CType(sender, Windows.Forms.RadioButton).Checked
        End If

        ' Refilling from the person grid after the reload discards whatever was in the fields.
        If bNotInitialize And bRadioBoxCheckStatus = True Then
            If sender.GetType() Is GetType(System.Windows.Forms.RadioButton) Then sGroup = CType(sender, Windows.Forms.RadioButton).Name
            batReload_grdPerson()
            sbrToText_PersonGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Reloads grdPerson with or without the organization limit and keeps the current company
    ''' group.
    ''' </summary>
    Private Sub chkAllOrganization_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllOrganization.CheckedChanged
        If bNotInitialize Then
            batReload_grdPerson()
            sbrToText_PersonGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub


    ''' <summary>
    ''' Opens the tutorial page in the default browser; if that throws, the address is shown so it
    ''' can be opened another way.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=155#In_Charge_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=155#In_Charge_Editor' with other browser")
        End Try
    End Sub


    ''' <summary>
    ''' Marks unsaved edits only for user changes, not those made during loading, batReset or the
    ''' sbrToText routines.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDepartmentName.SelectedIndexChanged, fcbTitleName.SelectedIndexChanged, txtInchargeNote.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then bDataChanged = True
    End Sub


    ''' <summary>
    ''' An empty rsNewText means the dialog applied nothing. Otherwise the affected controls are
    ''' relabelled and clsEagle.Translate is refreshed; with rbReverse the grid columns are rebuilt
    ''' and the whole form is relabelled.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If Not .rsNewText = "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse Then Call batShowColumn_Translate()
            End If
            .Dispose()
        End With
    End Sub


    ''' <summary>
    ''' Loads the help title and note for this form. When a person is selected, the panel shows a
    ''' name from grdIncharge if it has visible rows and from grdPerson otherwise. The identity
    ''' number is added in parentheses only when it is not empty.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            If iPersonID > 0 Then
                With .pnlName
                    If grdIncharge.VisibleRowCount > 0 Then
                        If grdIncharge.psIdentityNo = "" Then
                            .Text = grdIncharge.psFullName
                        Else
                            .Text = grdIncharge.psFullName & " (" & grdIncharge.psIdentityNo & ")"
                        End If
                    Else
                        If grdPerson.psIdentityNo = "" Then
                            .Text = grdPerson.psFullName
                        Else
                            .Text = grdPerson.psFullName & " (" & grdPerson.psIdentityNo & ")"
                        End If
                    End If
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    'Beware, form data will lost after employee type selection
    Private Sub batReload_grdPerson()
        ' The organization limit follows chkAllOrganization and the company group follows sGroup.
        With grdPerson
            .ShowColumn = PersonGrid.eGridStyle.NameList_Auto
            If chkAllOrganization.Checked Then
                .FindByMasterORGANIZATION_IDs = PersonGrid.eORGANIZATION_ID.All
            Else
                .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            End If

            ' For example, "radBankNameBranch" gives Bank; "radUnspecified", or any name not
            ' listed, gives Unspecified.
            Select Case sGroup
                Case "radAll"
                    .濾CompanyGroup = PersonGrid.eCompanyGroup.All
                Case "radBankNameBranch"
                    .濾CompanyGroup = PersonGrid.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .濾CompanyGroup = PersonGrid.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .濾CompanyGroup = PersonGrid.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .濾CompanyGroup = PersonGrid.eCompanyGroup.Organization
                Case Else 'unspecified
                    .濾CompanyGroup = PersonGrid.eCompanyGroup.Unspecified
            End Select
            .ShowColumn = PersonGrid.eGridStyle.NameList_Auto
            .LoadPerson()
        End With
        '//set current data will not change db
        Call sbrDataGuard()
        ' Called again here because every caller refills the fields after this reload.
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns so they take the new labels, then relabels every control on the
    ''' form.
    ''' </summary>
    Private Sub batShowColumn_Translate()
        With grdIncharge
            .ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
        End With
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
    End Sub


    ''' <summary>
    ''' bReset stays true while the fields are cleared, so Particular_Changed and sbrDataGuard
    ''' ignore the change events. With both ids at zero, the next sbrDataGuard disables Add, Correct
    ''' and Delete.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iInchargeID = 0
        iPersonID = 0
        fcbDepartmentName.ResetBox()
        fcbTitleName.ResetBox()

        txtInchargeNote.ResetText()

        bDataChanged = False
        bReset = False
    End Sub


    ''' <summary>
    ''' Before the in-charge write, registers the typed department and title text through clsEagle,
    ''' reloads each list when that reports success, and selects the returned id. An exception shows
    ''' the current step's name and message and sets bErrorCaught.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False
        Try
            With fcbDepartmentName
                sSupportName = "Department"
                clsEagle.增部門(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piDepartmentID
            End With

            With fcbTitleName
                sSupportName = "Job Title"
                clsEagle.增頭銜(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piTitleID
            End With
        Catch e As Exception
            MsgBox(clsEagle.譯句子(sSupportName) + vbNewLine + e.Message)
            bErrorCaught = True
        End Try
    End Sub


    ''' <summary>
    ''' Clears the fields for a fresh entry; all three buttons stay disabled until a person is
    ''' picked.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        Call sbrDataGuard()
        sbrVariable()
        grdPerson.Focus()
    End Sub


    ''' <summary>
    ''' Writes a new record for iPersonID and riCompanyID with the selected department and title ids
    ''' and the note. If pbSuccess is false, the grids and fields are left as they are.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        batSupportAdd()

        If Not bErrorCaught Then
            clsEagle.增負責(iPersonID, riCompanyID, CInt(fcbDepartmentName.SelectedValue), CInt(fcbTitleName.SelectedValue), txtInchargeNote.Text, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                grdPerson.LoadPerson()
                Call sbrToText_PersonGrid()

                With grdIncharge
                    .LoadIncharge()
                    ' Moves to the last row by index, for example RowCount 5 selects row 4.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                End With

                batReset()

                '//set current is no change
                Call sbrDataGuard()
                sbrVariable()
                Me.grdPerson.Focus()
            End If
        Else
            'errorcaught
            MsgBox(clsEagle.譯句子("Error during writing to database, In Charge adding aborted!"))
        End If
    End Sub


    ''' <summary>
    ''' Rewrites the record iInchargeID using the current field values. After the reload, the grid
    ''' reselects a row using its previous RowIndex and its last index.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()

        If Not bErrorCaught Then
            clsEagle.改負責(iInchargeID, iPersonID, riCompanyID, CInt(fcbDepartmentName.SelectedValue), CInt(fcbTitleName.SelectedValue), txtInchargeNote.Text, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                With grdIncharge
                    .LoadIncharge()
                    ' Parentheses pass both values by value into the clsNebula call.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數((.RowIndex), (.RowCount - 1))
                End With

                '// use because no changing cell (for change color)
                Call sbrToText_InchargeGrid()
                '//set current is no change
                bDataChanged = False
                Call sbrDataGuard()
                sbrVariable()
                Me.grdPerson.Focus()
            End If
        Else
            'errorcaught
            MsgBox(clsEagle.譯句子("Error during writing to database, In Charge correction aborted!"))
        End If
    End Sub


    ''' <summary>
    ''' The confirmation text lists the name, department and title of the current grdIncharge row,
    ''' and only OK deletes. The person grid reloads first and the incharge grid last, so the fields
    ''' and iInchargeID end up from the incharge grid.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            mbrOkCancel = MsgBox(.譯句子("In Charge: ") + grdIncharge.psFullName + vbCr + .譯句子("Department: ") + grdIncharge.psDepartmentName + vbCr + .譯句子("Job Title: ") + grdIncharge.psTitleName + vbCr + .譯句子("will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete In Charge"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪負責(iInchargeID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    grdPerson.LoadPerson()
                    Call sbrToText_PersonGrid()

                    '//load data
                    grdIncharge.LoadIncharge()
                    '// use because no changing cell (for change color)
                    Call sbrToText_InchargeGrid()
                    '//set current is no change
                    bDataChanged = False
                    Call sbrDataGuard()
                    sbrVariable()
                    grdPerson.Focus()
                End If
            End If
        End With
    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens frmPerson as a dialog unless its name is already in MDI.FORM_OPEN_ARRAYLIST, passing
    ''' riCompanyCmmID.
    ''' </summary>
    Private Sub btnEditPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPerson.Click
        With New frmPerson
            If Not MDI.FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                .Icon = Me.Icon
                .Text = clsEagle.譯句子("Person")
                .riCompanyCmmID = riCompanyCmmID
                .ShowDialog()
                grdPerson.Focus()
            Else
                MsgBox(clsEagle.譯整段句子(.Text) & " already opened")
            End If
            .Dispose()
        End With
        ' Reloads in both cases, so any person edits appear in the list.
        grdPerson.LoadPerson()

        '//set current is no change
        sbrDataGuard()
        sbrVariable()
    End Sub


    ''' <summary>
    ''' Opens the shared editor on the selected department. Only when it reports rbChanged is the
    ''' list reloaded and the saved id selected again.
    ''' </summary>
    Private Sub btnEditDepartmentName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDepartmentName.Click
        '// use because departement list need to be relaod
        iLastDepartmentID = CInt(Me.fcbDepartmentName.SelectedValue)
        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = CInt(Me.fcbDepartmentName.SelectedValue)
            .rsFormText = clsEagle.譯句子("Department Editor ")
            .rsColumnName = clsEagle.譯句子("Department")
            .EditColumn = frmCommonEditor.eColumnName.DepartmentName
            .ShowDialog()

            If .rbChanged Then
                With fcbDepartmentName
                    .LoadDataSet()
                    .SelectedValue = iLastDepartmentID
                End With
            End If
            .Dispose()
        End With
    End Sub


    ''' <summary>
    ''' Same flow as the department editor, applied to the title list.
    ''' </summary>
    Private Sub btnEditTitleName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTitleName.Click
        '// use because title list need to be relaod
        iLastTitleID = CInt(Me.fcbTitleName.SelectedValue)
        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = CInt(Me.fcbTitleName.SelectedValue)
            .rsFormText = clsEagle.譯句子("Title Editor ")
            .rsColumnName = clsEagle.譯句子("Title")
            .EditColumn = frmCommonEditor.eColumnName.TitleName
            .ShowDialog()
            If .rbChanged Then
                With fcbTitleName
                    .LoadDataSet()
                    .SelectedValue = iLastTitleID
                End With
            End If
            .Dispose()
        End With
    End Sub


    ''' <summary>
    ''' TransferToVariable copies the current row into the grid's ps, pi and pt properties, which
    ''' then fill the ids and fields. bToTextSub stays true meanwhile so the resulting change events
    ''' do not mark data as changed.
    ''' </summary>
    Private Sub sbrToText_InchargeGrid()
        bToTextSub = True
        With grdIncharge
            .TransferToVariable()

            .CaptionText = clsEagle.譯句子("In Charge: ") + .psFullName
            iInchargeID = .piInchargeID
            iPersonID = .piPersonID
            fcbDepartmentName.SelectedValue = .piDepartmentID
            fcbTitleName.SelectedValue = .piTitleID
            txtInchargeNote.Text = .ptInchargeNote
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub


    ''' <summary>
    ''' Zeroes iInchargeID and sets both combo boxes to 0, with the note taken from the person's
    ''' note, so the fields describe a record not yet added.
    ''' </summary>
    Private Sub sbrToText_PersonGrid()
        bToTextSub = True
        iInchargeID = 0
        With grdPerson
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Person: ") + .psFullName
            iPersonID = .piPersonID
            fcbDepartmentName.SelectedValue = 0
            fcbTitleName.SelectedValue = 0
            txtInchargeNote.Text = .ptPersonNote
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub


    ''' <summary>
    ''' A record needs a person; any iPersonID of zero or below counts as an error.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If iPersonID <= 0 Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Does nothing while fields are being filled, during reset or before loading ends. For
    ''' example, iInchargeID 0 with iPersonID 5 enables only Add; 7 and 5 enables all three; 7 and 0
    ''' enables only Delete.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If iInchargeID <= 0 Then
                If fxDataError() Then btnAdd.Enabled = False Else btnAdd.Enabled = True
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                If fxDataError() Then
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                Else
                    btnAdd.Enabled = True
                    btnCorrect.Enabled = True
                End If
                btnDelete.Enabled = True
            End If
        End If
    End Sub
End Class
