' Maintains one employee's position history: a grid of that employee's positions feeds the
' department, title, job description, effective-from and effective-till fields and the
' old-position checkbox, and the Add, Correct and Delete buttons write those fields through
' clsEagle and then reload the grid. Load configures both helper objects from mdiBusinessSuite2
' settings, fills the combos and grid, and copies the last grid row into the fields. Only after
' that does it set bNotInitialize, so the change handlers start reacting. riEmployeeID and
' ryDateJoin are read during Load, so they must be set before the form is shown. Flags carry
' shared state: bToTextSub mutes change tracking while a row is copied in, bDataChanged drives the
' close prompt, and sbrDataGuard enables buttons from iPositionID and the mandatory fields.
Option Strict On
Public Class frmPosition
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Holds the combo selection taken before an editor dialog opens, so the same id can be
    ''' reselected after the combo reloads its list.
    ''' </summary>
    Private iLastDepartmentID, iLastTitleID As Integer
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Key of the grid row currently copied into the fields; sbrDataGuard treats zero or less as no
    ''' existing position, which disables Correct and Delete.
    ''' </summary>
    Private iPositionID As Integer
    Private sSupportName As String
    Private bOldPosition As Boolean
    ''' <summary>
    ''' Till date to restore when chkOldPosition is unchecked; it is refreshed from each copied grid
    ''' row and set to 12/31/2078 whenever Till is reset.
    ''' </summary>
    Private yTillBeforeOld As Date
    ''' <summary>
    ''' bNotInitialize stays False until Load finishes, and every change handler checks it.
    ''' bToTextSub is True only while sbrToText_PositionGrid runs. bCellChange tells MouseUp that
    ''' CurrentCellChanged already refreshed the fields.
    ''' </summary>
    Private bNotInitialize, bCellChange, bReset, bToTextSub, bDataChanged, bErrorCaught As Boolean
    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    Private ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Set by the opening code; filters the grid and is passed to every add, correct and delete
    ''' call.
    ''' </summary>
    Friend riEmployeeID As Integer
    Friend ryDateJoin As Date

#Region "    General Batch Subrutine"
    ''' <summary>
    ''' Only in design mode, shows the ids in the caption, e.g. position 5 for employee 12 gives
    ''' "Pos:5  Emp:12".
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Pos:" & iPositionID & "  " & "Emp:" & riEmployeeID
        End If
    End Sub

    ''' <summary>
    ''' Both helper objects need these connection settings before any data call, which is why Load
    ''' runs this first.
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
        dtePositionWEFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dtePositionWETill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        With fcbDepartmentName
            .DisplayField = FieldComboBox.eField.DepartmentName
            .LoadDataSet()
        End With
        With fcbTitleName
            .DisplayField = FieldComboBox.eField.TitleName
            .LoadDataSet()
        End With
        With grdPosition
            .ShowColumn = PositionGrid.eGridStyle.PositionHistory_Auto
            ' Limits the grid to this employee's rows, so riEmployeeID must already hold the right
            ' id here.
            .FindByEMPLOYEE_ID = riEmployeeID
            .ShowColumn = PositionGrid.eGridStyle.PositionHistory_Auto
        End With
    End Sub

    Private Sub sbrApplyAccess()
    End Sub
#End Region

#Region "    Setting up Form Label"
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls  'For Every Control in the Form
            sbrScanControl(ctlForm)               'Check each Control
        Next
    End Sub

    ''' <summary>
    ''' Each control's tooltip comes from clsMDI.載幫助, keyed by form name and control name, and is
    ''' passed through clsEagle.譯句子. Controls whose type is listed in clsMDI.ContainerType are
    ''' walked recursively so that nested controls also get tips.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region "    Form Batch Subrutine"
    Private Sub frmPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        With grdPosition
            .LoadPosition()
            ' With rows present, the last row is selected. With an empty grid,
            ' sbrToText_PositionGrid still runs and From falls back to ryDateJoin.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = .RowCount - 1
            End If
        End With
        Call sbrToText_PositionGrid()
        ' Set only after the initial fill, so change events raised while loading do not mark the
        ' data as changed or touch the buttons.
        bNotInitialize = True

        ' Stops the effective-from picker from going earlier than the joining date.
        dtePositionWEFrom.MinDate = ryDateJoin

        bDataChanged = False
        Call sbrDataGuard()
        Call sbrVariable()
        Me.grdPosition.Focus()
    End Sub

    ''' <summary>
    ''' With unsaved changes, answering No cancels the close. Whenever the close goes ahead, the
    ''' form name is removed from mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub
#End Region

#Region "    Grid Batch Sub"
    ''' <summary>
    ''' Ignored while the grid is loading its dataset or before Load finishes. bCellChange stops the
    ''' MouseUp that follows from copying the same row a second time.
    ''' </summary>
    Private Sub grdPosition_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPosition.CurrentCellChanged
        If Me.grdPosition.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            Call sbrToText_PositionGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Covers clicks that do not change the current cell, such as clicking the selected row again.
    ''' The flag is cleared after every click, so it is valid for one click only.
    ''' </summary>
    Private Sub grdPosition_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPosition.MouseUp
        If Not bCellChange Then
            Call sbrToText_PositionGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears bCellChange so that a flag left from a keyboard cell change cannot suppress the next
    ''' MouseUp.
    ''' </summary>
    Private Sub grdPosition_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPosition.Leave
        bCellChange = False
    End Sub
#End Region

#Region "    Fields"
    ''' <summary>
    ''' Programmatic selections (NotSystemChange false) are ignored. Selections made during
    ''' sbrToText_PositionGrid still refresh the buttons but do not count as user changes.
    ''' </summary>
    Private Sub fcb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDepartmentName.SelectedIndexChanged
        If Me.fcbDepartmentName.NotSystemChange And bNotInitialize Then
            If Not bToTextSub Then bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbTitleName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbTitleName.SelectedIndexChanged
        If Me.fcbTitleName.NotSystemChange And bNotInitialize Then
            If Not bToTextSub Then bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub chkOldPosition_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOldPosition.CheckedChanged
        If Me.bNotInitialize And Not Me.bToTextSub Then
            If chkOldPosition.Checked Then
                ' 12/31/2078 is the open-ended Till value used throughout the form. Marking a
                ' position as old closes it at Today only while it is still open. Unchecking
                ' restores the Till the entry held before.
                If dtePositionWETill.Value = #12/31/2078# Then   '   Checking is had passed
                    dtePositionWETill.Value = Today
                End If
            Else
                ' Unchecking puts back the Till value copied from the grid, or 12/31/2078 after a
                ' reset, whatever Checked did to it.
                dtePositionWETill.Value = yTillBeforeOld
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing a title counts as a change and re-checks the buttons, because fxDataError requires a
    ''' non-blank title.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbTitleName.TextChanged
        If Me.bNotInitialize And Not Me.bToTextSub Then
            bDataChanged = True     'Critical 
            Call sbrDataGuard()
        End If
    End Sub

    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDepartmentName.TextChanged, dtePositionWEFrom.ValueChanged, txtJobDescription.TextChanged, dtePositionWETill.ValueChanged
        If Me.bNotInitialize And Not Me.bToTextSub Then
            ' Example: with Till at 2020-06-30, moving From to 2021-01-01 raises Till's MinDate to
            ' 2021-01-01 and reopens Till at 12/31/2078. Setting Till raises ValueChanged into
            ' this handler again, where From is no longer later than Till, so it only marks the
            ' data changed.
            If Me.dtePositionWEFrom.Value.Date > Me.dtePositionWETill.Value.Date Then
                Me.dtePositionWETill.MinDate = dtePositionWEFrom.Value.Date
                Me.dtePositionWETill.Value = #12/31/2078#
                yTillBeforeOld = #12/31/2078#
            End If

            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub
#End Region

#Region "    Context Menu"
    ''' <summary>
    ''' If the label dialog returns new text, only the affected control is retranslated. With
    ''' rbReverse, the grid columns are rebuilt and the whole form is translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmThisFormLabel As New frmChangeLabel
        With frmThisFormLabel
            .rfrmScannedForm = Me                                               'Pass Current Form to Label
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdPosition.ShowColumn = PositionGrid.eGridStyle.PositionHistory_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
        End With
        frmThisFormLabel.Dispose()
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmThisFormHelp As New frmHelp
        With frmThisFormHelp
            ' Help title and note are looked up with the form name as both keys. The position name
            ' and status are filled in only when a stored position is selected.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            If iPositionID > 0 Then
                With .pnlName
                    .Text = grdPosition.psDepartmentName & " " & grdPosition.psTitleName
                End With
                With .pnlStatus1
                    If bOldPosition Then
                        .Text = clsEagle.譯句子("Old Position")
                    Else
                        .Text = clsEagle.譯句子("Latest Position")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit old Position")
                End With
            End If
            .ShowDialog()
        End With
        frmThisFormHelp.Dispose()
    End Sub
#End Region

#Region "    Add, Reset, Delete Button"
    ''' <summary>
    ''' Runs before every add or correct. The department and title typed in the combos are passed to
    ''' clsEagle.增部門 and clsEagle.增頭銜; on success the combo reloads, and the id clsEagle reports is
    ''' then selected. sSupportName names the step for the error message, and bErrorCaught tells the
    ''' caller to abort.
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
        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
            bErrorCaught = True
        End Try
    End Sub

    Private Sub batReset()
        chkOldPosition.Checked = False
        ' A new entry starts today when history exists, and at the joining date for an employee
        ' with no positions yet.
        With dtePositionWEFrom
            If grdPosition.VisibleRowCount > 0 Then '   Alway Today
                .Value = Today
            Else
                .Value = ryDateJoin
            End If
        End With
        With dtePositionWETill
            ' MinDate is raised before Value is assigned, so Till cannot sit below From.
            .MinDate = dtePositionWEFrom.Value.Date
            .Value = #12/31/2078#
            yTillBeforeOld = .Value
        End With
        Me.fcbDepartmentName.SelectedValue = 0
        Me.fcbTitleName.SelectedValue = 0
        txtJobDescription.ResetText()

        ' Cleared last, because setting the controls above raises change events that mark the data
        ' as changed.
        bDataChanged = False
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Call batReset()
        Call Me.grdPosition.Focus()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With dtePositionWEFrom.Value
            ' Example: joining date 2020-03-01 with From 2020-02-15 is rejected, and From is reset
            ' to 2020-03-01. Any date on or after the joining date passes.
            If .Date >= ryDateJoin Then

                Call batSupportAdd()

                If Not bErrorCaught Then
                    clsEagle.增職位(riEmployeeID, _
                                    CInt(fcbDepartmentName.SelectedValue), _
                                    CInt(fcbTitleName.SelectedValue), _
                                    dtePositionWEFrom.Value.Date, _
                                    dtePositionWETill.Value.Date, _
                                    txtJobDescription.Text, _
                                    chkOldPosition.Checked, _
                                    EagleClass.ePOP.ALL)

                    ' After a successful add, the grid reloads and its last row is copied in, so
                    ' iPositionID points at that row. batReset then clears the fields for another
                    ' entry but leaves iPositionID as it is.
                    If clsEagle.pbSuccess Then
                        With grdPosition
                            .LoadPosition()
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = .RowCount - 1
                            End If
                        End With
                        Call sbrToText_PositionGrid()

                        bDataChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()

                        Call batReset()
                        Call Me.grdPosition.Focus()
                    End If
                Else
                    MsgBox(clsEagle.譯句子("Error during writing to database, Position adding aborted!"))
                End If
            Else
                MsgBox(clsEagle.譯句子("Effective Date MUST equal or later than Joining Date"), , _
                       clsEagle.譯句子("Invalid Effective Date"))
                dtePositionWEFrom.Value = ryDateJoin
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as Add, but it rewrites the row in iPositionID and does not check the joining
    ''' date. After the reload, the selected row comes from clsNebula.修超出為正整數 applied to the old
    ''' RowIndex and RowCount - 1.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        Call batSupportAdd()
        If Not bErrorCaught Then
            clsEagle.改職位(iPositionID, _
                            riEmployeeID, _
                            CInt(fcbDepartmentName.SelectedValue), _
                            CInt(fcbTitleName.SelectedValue), _
                            dtePositionWEFrom.Value.Date, _
                            dtePositionWETill.Value.Date, _
                            txtJobDescription.Text, _
                            chkOldPosition.Checked, _
                            EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                With grdPosition
                    .LoadPosition()
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
                End With
                Call sbrToText_PositionGrid()

                bDataChanged = False
                Call sbrDataGuard()
                Call sbrVariable()

                Call Me.grdPosition.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Position correction aborted!"))
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            mbrOkCancel = MsgBox(.譯句子("Department: ") & grdPosition.psDepartmentName & vbCr & _
                                 .譯句子("Job Title: ") & grdPosition.psTitleName & vbCr & _
                                 "will be Deleted permanently!", _
                                 MsgBoxStyle.OkCancel, _
                                 .譯句子("Delete Position"))
            ' Only OK deletes. The id and employee come from the currently copied row, and
            ' afterwards the grid moves to its last remaining row.
            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪職位(iPositionID, _
                        riEmployeeID, _
                        EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    With grdPosition
                        .LoadPosition()
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = .RowCount - 1
                        End If
                    End With
                    Call sbrToText_PositionGrid()

                    bDataChanged = False
                    Call sbrDataGuard()
                    Call sbrVariable()

                    Call grdPosition.Focus()
                End If
            End If
        End With
    End Sub
#End Region

#Region "    Exit Button"
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "    Edit Button"
    Private Sub btnEditDepartmentName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditDepartmentName.Click
        ' The current id is saved first, because LoadDataSet replaces the combo list and would
        ' otherwise lose the selection.
        iLastDepartmentID = CInt(fcbDepartmentName.SelectedValue)
        Dim frmEdit As New frmCommonEditor
        With frmEdit
            .Icon = Me.Icon
            .riIdentity = CInt(fcbDepartmentName.SelectedValue)
            .rsFormText = clsEagle.譯句子("Department Editor ")
            .rsColumnName = clsEagle.譯句子("Department")
            .EditColumn = frmCommonEditor.eColumnName.DepartmentName
            .ShowDialog()
        End With
        If frmEdit.rbChanged Then
            With fcbDepartmentName
                .LoadDataSet()
                .SelectedValue = iLastDepartmentID
            End With
        End If
        frmEdit.Dispose()
    End Sub

    Private Sub btnEditTitleName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditTitleName.Click
        iLastTitleID = CInt(fcbTitleName.SelectedValue)
        Dim frmEdit As New frmCommonEditor
        With frmEdit
            .Icon = Me.Icon
            .riIdentity = CInt(fcbTitleName.SelectedValue)
            .rsFormText = clsEagle.譯句子("Title Editor ")
            .rsColumnName = clsEagle.譯句子("Title")
            .EditColumn = frmCommonEditor.eColumnName.TitleName
            .ShowDialog()
        End With
        If frmEdit.rbChanged Then
            With fcbTitleName
                .LoadDataSet()
                .SelectedValue = iLastTitleID
            End With
        End If
        frmEdit.Dispose()
    End Sub
#End Region

#Region "    ToText"
    Private Sub sbrToText_PositionGrid()
        ' Keeps the change handlers from treating this copy as user edits. TransferToVariable
        ' fills the grid's p* properties from the current row, and these are read below.
        bToTextSub = True

        With grdPosition
            .TransferToVariable()
            iPositionID = .piPositionID
            fcbDepartmentName.SelectedValue = .piDepartmentID
            fcbTitleName.SelectedValue = .piTitleID
            txtJobDescription.Text = .ptJobDescription
            bOldPosition = .pbOldPosition
            chkOldPosition.Checked = bOldPosition
            With dtePositionWEFrom
                If grdPosition.VisibleRowCount > 0 Then
                    .Value = grdPosition.pyPositionWEFrom
                Else
                    .Value = ryDateJoin
                End If
            End With
            ' MinDate is set from From before Till is assigned. A DateTimePicker rejects a Value
            ' below its MinDate.
            dtePositionWETill.MinDate = dtePositionWEFrom.Value.Date
            dtePositionWETill.Value = grdPosition.pyPositionWETill
            yTillBeforeOld = grdPosition.pyPositionWETill
        End With

        bDataChanged = False
        bToTextSub = False
    End Sub
#End Region

#Region "    DataGuard"
    ''' <summary>
    ''' Returns True when the title is blank or all spaces, or when there is no employee. The
    ''' department is not checked, and the function returns False otherwise.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If Trim(fcbTitleName.Text) = "" Or _
            riEmployeeID <= 0 Then
            fxDataError = True
        End If
    End Function

    ''' <summary>
    ''' Skipped while a row is being copied or before initialisation. Without a stored position, Add
    ''' depends on fxDataError and Correct and Delete are off. With one, Add and Correct depend on
    ''' fxDataError and Delete is always on.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bToTextSub = False And _
           bReset = False And _
           bNotInitialize = True Then
            If iPositionID <= 0 Then
                If fxDataError() = False Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                If fxDataError() = False Then
                    btnAdd.Enabled = True
                    btnCorrect.Enabled = True
                Else
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                End If
                btnDelete.Enabled = True
            End If
        End If
    End Sub
#End Region
End Class
