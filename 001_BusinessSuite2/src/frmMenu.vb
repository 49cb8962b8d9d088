' Shows a grid of form rows (table "dtForm", with FormID and MenuText) whose menu text can be
' edited and saved, or reset as a whole. Load copies the connection and dataset settings held on
' mdiBusinessSuite2 into clsEagle and clsMDI, then sets up the grid, the tooltips and the control
' text. After that it fills the grid. Saving and resetting both call into clsEagle, check
' pbSuccess, and reload the grid before placing the cursor back on a row. Closing asks for
' confirmation while the grid's DataSet holds unsaved changes, and it removes the form's name from
' FORM_OPEN_ARRAYLIST.
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices

Public Class frmMenu
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' bCellChange ties CurrentCellChanged to MouseUp so that a click which moves the cell calls
    ''' sbrDataGuard once, not twice. bNotInitialize turns true only after the first grid load, so
    ''' Data_Changed ignores edits made while loading.
    ''' </summary>
    Private bNotInitialize, bFieldSelect, bKeyUpEvent, bCellChange, bReset, bToTextSub As Boolean
    Private bDataChanged, bReadInstruction As Boolean
    Private dsFormFile, dsModified As DataSet
    Private rwFormFile, rwMf As DataRow
    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    Private ctlForm, ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

#Region "Set Variable"

    Private Sub sbrVariable()

    End Sub

#End Region

#Region "Apply Setting"

    ''' <summary>
    ''' Must run before any call on clsEagle or clsMDI, because those calls need the server,
    ''' database, user and dataset values copied here; frmMenu_Load calls it first.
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
        With grdForm
            .ShowColumn = FormGrid.eGridStyle.MenuList_Auto
            .FindByDesignMenu = FormGrid.eBoolean.No
            .ShowColumn = FormGrid.eGridStyle.MenuList_Auto
        End With
    End Sub

#End Region

#Region "Help Message Function"

    Private Sub sbrControlSetting()
        ' The field ctlForm serves as the loop variable, so it keeps the last top-level control
        ' after the loop ends.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub


    ''' <summary>
    ''' Walks the control tree depth-first. It only goes into children when the control's exact
    ''' runtime Type appears in clsMDI.ContainerType, because Array.IndexOf compares Type objects
    ''' for equality, so a subclass of a listed container is not matched.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region


#Region "Form"


    ''' <summary>
    ''' Order matters: the tooltip and control-text steps use clsEagle and clsMDI, so sbrApplyOption
    ''' must come first, and bNotInitialize is set only after LoadForm has filled the grid.
    ''' </summary>
    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        grdForm.LoadForm()
        bNotInitialize = True
        sbrDataGuard()
        sbrVariable()

    End Sub

    ''' <summary>
    ''' Choosing No cancels the close and leaves the name in FORM_OPEN_ARRAYLIST. The name is
    ''' removed only when the form really closes, either with no pending changes or after the user
    ''' confirms.
    ''' </summary>
    Private Sub frmMenu_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If grdForm.DataSet.HasChanges Then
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

#Region "FormGrid"

    ''' <summary>
    ''' Only reacts when grdForm.NotLoadDataSet is true. It sets bCellChange so the MouseUp that
    ''' ends the same click skips its own sbrDataGuard call.
    ''' </summary>
    Private Sub grdForm_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdForm.CurrentCellChanged
        If grdForm.NotLoadDataSet Then
            bCellChange = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared on every MouseUp, so the next click that stays on the same cell calls
    ''' sbrDataGuard again.
    ''' </summary>
    Private Sub grdForm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdForm.MouseUp
        If Not bCellChange Then
            sbrDataGuard()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the flag when focus leaves the grid, so a stale value cannot swallow the next
    ''' MouseUp.
    ''' </summary>
    Private Sub grdForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdForm.Leave
        bCellChange = False
    End Sub

#End Region

#Region "Data"

    ''' <summary>
    ''' Marks data as changed only after initial load and while none of bReset, bToTextSub or
    ''' bReadInstruction is set.
    ''' </summary>
    Private Sub Data_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            bDataChanged = True
        End If
    End Sub

#End Region


#Region "Right Click Control"

    ''' <summary>
    ''' An empty rsNewText leaves the form untouched. Otherwise the new text goes to the affected
    ''' control, clsEagle.Translate is reloaded from the shared dataset, and with rbReverse the
    ''' whole form is passed through 翻譯表格所有物件 again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim rfrmVariableText As New frmChangeLabel
        With rfrmVariableText
            .rfrmScannedForm = Me
            .ShowDialog()
            If (.rsNewText = "") = False Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim rfrmHelp As New frmHelp
        With rfrmHelp
            ' 讀幫助 fills psHelpTipTitle and psHelpTipNote on clsEagle, so they are read right after
            ' the call.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region "Menu Button"

    Private Sub btnReverseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverseAll.Click
        mbrYesNo = MsgBox(clsEagle.譯句子("Are you sure you want to reverse all Menu Text back to original text?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Reverse Menu Text to original"))
        If mbrYesNo = MsgBoxResult.Yes Then
            clsEagle.改表格_還原菜單(EagleClass.ePOP.ALL)
            ' When the reset fails, the grid is not reloaded and keeps its current rows.
            If clsEagle.pbSuccess Then
                With grdForm
                    .LoadForm()
                    If .VisibleRowCount > 0 Then
                        ' Reselects a row after the reload by passing the old RowIndex and the
                        ' last index, RowCount - 1, to clsNebula.修超出為正整數. This only happens when
                        ' some row is visible.
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
                End With
                sbrDataGuard()
                sbrVariable()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only Modified rows are sent to clsEagle; added or deleted rows are not saved here.
    ''' </summary>
    Private Sub btnUpdateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateAll.Click
        If grdForm.DataSet.HasChanges Then
            dsModified = grdForm.DataSet.GetChanges(DataRowState.Modified)
            ' GetChanges returns Nothing when no row is in the Modified state, for example when
            ' only rows were added.
            If Not dsModified Is Nothing Then
                For Each rwMf In dsModified.Tables("dtForm").Rows
                    clsEagle.改表格_菜單(rwMf.Item("FormID"), rwMf.Item("MenuText"), EagleClass.ePOP.ALL)
                    ' Stops at the first failure without reloading. Example: with three modified
                    ' rows where the second fails, the first is saved and the third is not, and
                    ' the grid still holds the edits, so HasChanges stays true and closing will
                    ' still warn.
                    If Not clsEagle.pbSuccess Then Exit Sub
                Next
            End If
            With grdForm
                .LoadForm()
                If .VisibleRowCount > 0 Then
                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End If
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region


#Region "Bottom Button"

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Goes through frmMenu_Closing, so the unsaved-change prompt still applies.
        Me.Close()
    End Sub

#End Region


#Region "No use"


    Private Function fxInstructionDataError() As Boolean

    End Function

    Private Function fxItemDataError() As Boolean

    End Function

#End Region

    Private Sub sbrDataGuard()
    End Sub

End Class
