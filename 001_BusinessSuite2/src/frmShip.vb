' Maintains the list of ship methods. Picking a row in grdShip copies that record into the edit
' controls, and the Add, Correct and Delete buttons write through clsEagle before reloading the
' grid. The flags bNotInitialize, bToTextSub and bReset separate user edits from fills done in
' code, so only real edits set bDataChanged. sbrDataGuard then sets the buttons from iShipID and
' the validity of the fields, and it runs after every load, edit or save. bDataChanged decides
' whether closing asks before discarding changes.
Imports NebulaClassLibrary
Imports RalleTro

Public Class frmShip
    Inherits System.Windows.Forms.Form
    ' bToTextSub : To Indicate Data Load are from Sub not MouseClick
    ' bNotInitialize : True if Form Load Complete
    ' bReset : True When Click Next Button

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Id of the record shown in the controls; batReset sets it to -1, and sbrDataGuard treats any
    ''' value of 0 or below as a new, unsaved record.
    ''' </summary>
    Dim iShipID As Integer
    ''' <summary>
    ''' bCellChange is raised by CurrentCellChanged so that the MouseUp from the same click does not
    ''' refill the controls a second time.
    ''' </summary>
    Dim bNotInitialize, bCellChange, bReset, bToTextSub, bDataChanged As Boolean
    Dim mbrOkCancel, mbrYesNo As MsgBoxResult
    Dim ctlForm, ctlContainer As System.Windows.Forms.Control
    Dim MDI As New mdiBusinessSuite2

#Region "Variable"
    ''' <summary>
    ''' When DESIGN is on, the title shows the current id, for example "ShpID:-1" right after Next.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "ShpID:" & CStr(iShipID)
        End If
    End Sub
#End Region

#Region "Form & Option Setting"
    ''' <summary>
    ''' Copies connection settings into both helper objects, so it must run before any data call;
    ''' Load calls it first.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            With nudShipCharge
                ' The lock option is inverted, so a stored True makes the charge field read-only.
                .Enabled = Not CBool(clsEagle.取選擇值("chkLockCharge", mdiBusinessSuite2.ORGANIZATION_ID))
                ' The charge is shown as a percentage, and its default value and step come from
                ' the organization's options.
                .Value = CDec(clsEagle.取選擇值("nudCharge", mdiBusinessSuite2.ORGANIZATION_ID))
                .Increment = CDec(clsEagle.取選擇值("nudChargeStep", mdiBusinessSuite2.ORGANIZATION_ID))
                .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
            End With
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
        With grdShip
            .ShowColumn = ShipGrid.eGridStyle.FullList_Auto
            .ShowColumn = ShipGrid.eGridStyle.FullList_Auto
        End With
    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
#End Region

#Region "Insert Tool Tip"
    ''' <summary>
    ''' Sets the tooltip for this control, then recurses only into controls whose type is listed in
    ''' clsMDI.ContainerType; children of other types get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region "Form, Select Data"
    ''' <summary>
    ''' Options come before the grid load, and the grid loads before bNotInitialize is set, so
    ''' cell-change events raised during loading are ignored.
    ''' </summary>
    Private Sub frmShip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        grdShip.LoadShip()
        ' Must be True before sbrDataGuard runs, because the guard does nothing until load is
        ' complete.
        bNotInitialize = True
        sbrToText_ShipGrid()
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        txtShipMethod.Focus()
    End Sub
    ''' <summary>
    ''' With unsaved changes, answering No cancels the close and keeps the form in
    ''' FORM_OPEN_ARRAYLIST; in every other case the form's name is removed from that list.
    ''' </summary>
    Private Sub frmShip_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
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

#Region "grdShip"
    ' On Cell Change
    Private Sub grdShip_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdShip.CurrentCellChanged
        ' Skips cell changes while the grid is loading its data set or the form is still loading.
        If grdShip.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ShipGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ' No Cell Change
    Private Sub grdShip_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdShip.MouseUp
        ' A click that moved the cell was already handled by CurrentCellChanged; a click on the
        ' same row reloads that row and drops any unsaved edits. The flag is cleared for the next
        ' click either way.
        If Not bCellChange Then
            sbrToText_ShipGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    Private Sub grdShip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdShip.Leave
        ' Clears the flag so that a cell change made just before leaving the grid does not
        ' suppress the refresh on the next click.
        bCellChange = False
    End Sub
#End Region

#Region "DATA Changed"
    ''' <summary>
    ''' One handler serves all four edit controls; only user edits after load, outside a reset or a
    ''' fill in code, mark the form dirty.
    ''' </summary>
    Private Sub txtShipMethodFee_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShipMethod.TextChanged, numShipFee.TextChanged, nudShipCharge.ValueChanged, txtShipNote.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
#End Region

#Region "Transfer Data to Textbox"
    Private Sub numShipFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numShipFee.LostFocus
        ' Only valid numbers are reformatted as currency; invalid text stays as typed, so
        ' fxDataError still reports it.
        If numShipFee.IsNumber Then
            numShipFee.Text = Format(CDec(numShipFee.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
    End Sub
#End Region

#Region "Show All Selection Option"
    ''' <summary>
    ''' Reloads the grid and shows its current row, then marks the form changed unless bReset or
    ''' bToTextSub is set.
    ''' </summary>
    Private Sub chkShipSameHQ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize Then
            grdShip.LoadShip()
            sbrToText_ShipGrid()
            If Not bReset And Not bToTextSub Then
                bDataChanged = True
            End If
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
#End Region

#Region " Context Menu "
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmLabel As New frmChangeLabel
        With frmLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog made no change. When rbReverse is set, the grid
            ' column style and the translation of all controls are applied again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdShip.ShowColumn = ShipGrid.eGridStyle.FullList_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frm幫助 As New frmHelp
        With frm幫助
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            ' After Next, iShipID is -1, so the help dialog shows no ship method name.
            If iShipID >= 0 Then
                .pnlName.Text = grdShip.psShipMethod
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region "Start a new record"
    ''' <summary>
    ''' bReset stays True while the controls are cleared, so their change events neither mark the
    ''' form dirty nor run the guard. The id of -1 makes the next sbrDataGuard call enable only Add.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iShipID = -1
        ' Switch to text
        numShipFee.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        nudShipCharge.Value = 0
        txtShipMethod.ResetText()
        txtShipNote.ResetText()
        bDataChanged = False
        bReset = False
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        txtShipMethod.Focus()
    End Sub
#End Region

#Region "Add & Correct & Delete Data"
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The percentage is stored as a fraction, for example 7.5 becomes 0.075. The CDec call
        ' relies on Add being enabled only when fxDataError is False.
        clsEagle.增運送(txtShipMethod.Text, CDec(numShipFee.Text), nudShipCharge.Value / 100, txtShipNote.Text, EagleClass.ePOP.ALL)
        If clsEagle.pbSuccess Then
            With grdShip
                .LoadShip()
                If .VisibleRowCount > 0 Then
                    ' Selects the last row, then batReset clears the fields for another entry
                    ' instead of loading that row.
                    .CurrentRowIndex = .RowCount - 1
                End If
            End With
            batReset()
            sbrDataGuard()
            sbrVariable()
            txtShipMethod.Focus()
        End If
    End Sub
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        clsEagle.改運送(iShipID, txtShipMethod.Text, CDec(numShipFee.Text), nudShipCharge.Value / 100, txtShipNote.Text, EagleClass.ePOP.ALL)
        If clsEagle.pbSuccess Then
            With grdShip
                .LoadShip()
                If .VisibleRowCount > 0 Then
                    ' The previous RowIndex and the last valid index go to clsNebula to choose
                    ' which row to reselect after the reload.
                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End If
            End With
            sbrToText_ShipGrid()
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
            grdShip.Focus()
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            ' Deletion is offered only when 查已使用 reports the id unused, and it still needs Ok in
            ' the confirmation box.
            If Not .查已使用(EagleClass.eTable.SHIP, iShipID) Then ' Not been used
                mbrOkCancel = MsgBox("'" & grdShip.psShipMethod & .譯句子("’ will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Ship Method"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪運送(iShipID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        grdShip.LoadShip()
                        sbrToText_ShipGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdShip.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Ship Method '") & grdShip.psShipMethod & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Ship Method"))
            End If
        End With
    End Sub

#End Region

#Region "Exit"
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "Program Specified Code"
    ''' <summary>
    ''' bToTextSub blocks the change handler and sbrDataGuard while the controls are filled in code.
    ''' TransferToVariable must run first so that the grid's ps, pi, pm, pc and pt properties hold
    ''' the current row.
    ''' </summary>
    Private Sub sbrToText_ShipGrid()
        bToTextSub = True
        With grdShip
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Ship Method: ") & .psShipMethod
            iShipID = .piShipID
            Me.txtShipMethod.Text = .psShipMethod
            numShipFee.Text = Format(.pmShipFee, mdiBusinessSuite2.FORMAT_CURRENCY)
            With nudShipCharge
                .Text = CStr(0)
                ' The stored fraction is shown as a percentage, for example 0.05 becomes 5.
                .Value = grdShip.pcShipCharge * 100
            End With
            Me.txtShipNote.Text = .ptShipNote
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub
    Private Function fxDataError() As Boolean   ' Data Not Available
        ' Blank or whitespace-only method text, or an error flagged by either numeric control,
        ' counts as invalid data.
        If Trim(txtShipMethod.Text) = "" Or numShipFee.IsError Or nudShipCharge.IsError Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub sbrDataGuard()
        ' While filling, resetting or still loading, the buttons keep their previous state.
        If Not bToTextSub And Not bReset And bNotInitialize Then
            ' New record: only Add can be enabled, and only when the data is valid. Existing
            ' record: Add is off, Correct follows validity, and Delete is always on.
            If iShipID <= 0 Then
                If fxDataError() Then 'Data is not available
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                btnAdd.Enabled = False
                If fxDataError() Then 'Data is not available
                    btnCorrect.Enabled = False
                Else
                    btnCorrect.Enabled = True
                End If
                btnDelete.Enabled = True
            End If
        End If
    End Sub
#End Region

End Class
