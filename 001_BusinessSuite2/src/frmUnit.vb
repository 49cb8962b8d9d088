' Provides a dialog for adding, correcting and deleting units, each made of a sign chosen or typed
' in the fcbUnitSign combo box and a name in txtUnitName. A caller may preset riUnitID to open on
' that unit and reads rbChanged afterwards to learn whether any add, correct or delete succeeded.
' Load copies the shared connection and translation settings into clsEagle and clsMDI before
' anything else, because the lookups depend on them. The flags bInitial, bNotInitialize and
' bIndexChanged keep the change events from reacting during load or while a selection is being
' applied. sbrDataGuard is re-run after every state change to decide which of the Add, Correct and
' Delete buttons are enabled.
#Region "Imports Statements"
Imports System.ComponentModel
Imports NebulaClassLibrary
Imports Microsoft.VisualBasic
#End Region

Public Class frmUnit
#Region "Varibale Definition"
    Dim clsEagle As New EagleClass
    Dim clsMDI As New clsMDIClass
    Dim iUnitID, iLastUnitID As Integer
    Dim bInitial, bNotInitialize, bIndexChanged, bUnitUsed, bDataChanged As Boolean
    Dim mbrOkCancel, mbrYesNo As MsgBoxResult
    Dim ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Set False on load and True after each successful add, correct or delete, so the caller sees
    ''' whether the unit list changed.
    ''' </summary>
    Friend rbChanged As Boolean
    ''' <summary>
    ''' Unit requested by the caller; 0 or less means open on whatever the combo box selects.
    ''' sbrDataGuard never lets this unit be deleted.
    ''' </summary>
    Friend riUnitID As Integer

    Dim MDI As New mdiBusinessSuite2
#End Region

#Region "Not System/Custom Sub-routine"
    Private Sub sbrVariable()
        ' Diagnostic title showing the current unit, the caller's unit and the used flag, shown
        ' only in design mode.
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "UnitID " & iUnitID & " Caller ID " & riUnitID & " Used:" & bUnitUsed
        End If
    End Sub

    Private Sub sbrApplyConfig()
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
            .翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        With fcbUnitSign
            .DisplayField = FieldComboBox.eField.UnitSign
            ' Set before LoadDataSet so the list is loaded with these display and find settings.
            .FindByUnitID = -3
            .DisplayField = FieldComboBox.eField.UnitSign
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a translated help tooltip on the control, then recurses into its children only when its
    ''' type is listed in clsMDI.ContainerType, so nested panels are covered too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

#Region "System Defined Sub-routine"

#End Region

#Region "Form Sub-Routine"

    Private Sub frmUnitEditorLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run first, since the combo box list and the name lookup below need the connection
        ' settings.
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        rbChanged = False

        '---------------------------------------
        If riUnitID > 0 Then
            iUnitID = riUnitID
            fcbUnitSign.SelectedValue = riUnitID
        Else
            iUnitID = fcbUnitSign.SelectedValue
        End If

        txtUnitName.Text = clsEagle.取字串_依證(EagleClass.eTable.UNIT, iUnitID, EagleClass.eGetString.UNIT_NAME)
        ' Treated as used at load, so Delete stays disabled until another unit is selected and its
        ' real used state is read.
        bUnitUsed = True

        ' The flags are only raised now, so selection and text events fired during loading neither
        ' reload the unit nor mark the data as changed.
        bInitial = True
        bNotInitialize = True
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        fcbUnitSign.Focus()
    End Sub

    Private Sub frmUnitLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        ' With unsaved edits, answering No cancels the close and keeps the form open.
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub fcbUnitSign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbUnitSign.SelectedIndexChanged
        ' Reacts only to user-driven selection. bIndexChanged stays True while the new unit's name
        ' is written, so that text change is not counted as an edit.
        If fcbUnitSign.NotSystemChange Then
            bIndexChanged = True
            If bInitial Then
                iUnitID = fcbUnitSign.SelectedValue
                txtUnitName.Text = clsEagle.取字串_依證(EagleClass.eTable.UNIT, iUnitID, EagleClass.eGetString.UNIT_NAME)
                bUnitUsed = clsEagle.查已使用(EagleClass.eTable.UNIT, iUnitID)
                sbrDataGuard()
                sbrVariable()
            End If
            bIndexChanged = False
        End If

    End Sub

    Private Sub txtUnitSignName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitName.TextChanged, fcbUnitSign.TextChanged
        ' Marks data as changed only for user typing after load, not while a selection is applied
        ' or the list is being loaded.
        If bNotInitialize And Not bIndexChanged And fcbUnitSign.NotLoadDataSet Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub
    Private Sub fcbUnitSign_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbUnitSign.KeyUp
        sbrDataGuard()
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmTranslateLabels As New frmChangeLabel
        With frmTranslateLabels
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the label dialog made no change. Otherwise the affected
            ' controls are relabelled and clsEagle takes the translation dataset again so later
            ' text uses the new wording.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmPopHelp As New frmHelp
        With frmPopHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            ' The status panel is filled only when a unit id is set; it shows whether the unit is
            ' used, which is why Delete may be unavailable.
            If iUnitID >= 0 Then
                .pnlName.Text = fcbUnitSign.Text
                With .pnlStatus1
                    If bUnitUsed Then
                        .Text = clsEagle.譯句子("Unit used")
                    Else
                        .Text = clsEagle.譯句子("Unit never use")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if used")
                End With

            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region "Button Sub-Routine"
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        clsEagle.增單位(fcbUnitSign.Text, txtUnitName.Text, EagleClass.ePOP.ALL)
        ' A new unit cannot be in use yet, so it becomes current with bUnitUsed False and the id
        ' clsEagle returned.
        If clsEagle.pbSuccess Then
            rbChanged = True
            With fcbUnitSign
                .LoadDataSet()
                .SelectedValue = clsEagle.piUnitID
            End With
            iUnitID = clsEagle.piUnitID
            bUnitUsed = False
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
            fcbUnitSign.Focus()
        End If
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        ' Kept so the same unit can be reselected after the list is reloaded with the corrected
        ' sign.
        iLastUnitID = iUnitID
        clsEagle.改單位(iUnitID, fcbUnitSign.Text, txtUnitName.Text, EagleClass.ePOP.ALL)
        If clsEagle.pbSuccess Then
            rbChanged = True
            With fcbUnitSign
                .LoadDataSet()
                .SelectedValue = iLastUnitID
            End With
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
            fcbUnitSign.Focus()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            mbrOkCancel = MsgBox("'" & fcbUnitSign.Text & " (" & txtUnitName.Text & .譯句子(")’ will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Unit"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪單位(iUnitID, EagleClass.ePOP.ALL)
                ' After the list is reloaded, whichever unit the combo box now selects becomes
                ' current, and its name and used state are fetched again.
                If .pbSuccess Then
                    rbChanged = True
                    fcbUnitSign.LoadDataSet()
                    iUnitID = fcbUnitSign.SelectedValue
                    txtUnitName.Text = .取字串_依證(EagleClass.eTable.UNIT, fcbUnitSign.SelectedValue, EagleClass.eGetString.UNIT_NAME)
                    bUnitUsed = .查已使用(EagleClass.eTable.UNIT, fcbUnitSign.SelectedValue)
                    bDataChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    fcbUnitSign.Focus()
                End If
            End If
        End With
    End Sub


    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Clearing both fields leaves the text blank, so sbrDataGuard then disables all three
        ' action buttons.
        fcbUnitSign.ResetBox()
        txtUnitName.ResetText()
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        fcbUnitSign.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub sbrDataGuard()
        ' Does nothing until Load has finished.
        If bNotInitialize Then
            If Trim(fcbUnitSign.Text) = "" Or Trim(txtUnitName.Text) = "" Then
                ' 輸入剛開始 Or 有一項為空白，三個Button不能用
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else ' Both Sign and Unit Name have text
                btnAdd.Enabled = True
                ' A SelectedValue of 0 means the typed sign matches no unit in the list, so only
                ' Add is possible.
                If CInt(fcbUnitSign.SelectedValue) = 0 Then
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                Else ' Both Sign and Name have text, and Sign matches an existing unit
                    btnCorrect.Enabled = True
                    ' Example: with riUnitID = 5, selecting unit 5 keeps Delete off even if it is
                    ' unused; any other unit can be deleted only while bUnitUsed is False.
                    If iUnitID = riUnitID Or bUnitUsed Then
                        btnDelete.Enabled = False
                    Else
                        btnDelete.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
