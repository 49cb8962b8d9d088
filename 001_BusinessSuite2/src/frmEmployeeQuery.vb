' Lets the user browse the employees of the current organization in one grid and see the positions
' of the selected employee in a second grid, filtered by country, a name search text, a
' discontinued-employee checkbox and an "as at" date. On load, sbrApplyConfig copies connection,
' format and filter settings from mdiBusinessSuite2 into the helper objects and grids, and then
' the employee grid is loaded. Each later selection flows through grdEmployee.TransferToVariable
' into batLoad_grdPositionByEmployee, then sbrToText_PositionGrid fills the job description and
' caption, and sbrVariable updates the form title. Three form-level flags coordinate the event
' handlers so that loading, a click and a reset do not repeat or interleave reloads.
Option Explicit On 

Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports NebulaClassLibrary

Public Class frmEmployeeQuery
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass

    Dim MDI As New mdiBusinessSuite2
    '========================================================================
    ' DATA OF THIS CLASS
    '------------------------------------------------------------------------
    Private sRadioButton As String
    ''' <summary>
    ''' False until the end of frmEmployeeQuery_Load; employee cell changes and radio button changes
    ''' do nothing before that, so events raised while the grids are first filled cannot trigger
    ''' position reloads or column switching.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged handler so that the MouseUp of the same click skips its
    ''' own refresh; MouseUp and Leave clear it so a stale True cannot swallow the next click.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True only while btnReset_Click changes several filter controls, so their change handlers
    ''' stay silent and the reset does a single reload at its end.
    ''' </summary>
    Private bReset As Boolean
    '------------------------------------------------------------------------
    ' INTERACTION WITH OTHER CONTROLS
    '------------------------------------------------------------------------
    Private ctlForm As Control
    Private ctlContainer As Control
    '------------------------------------------------------------------------
    ' FORM SUBROUTINE
    '------------------------------------------------------------------------
    ' VARIABLE
    Private Sub sbrVariable()
        ' In design mode the title shows the current employee id, e.g. "Emp: 42", and it is
        ' refreshed after every selection change.
        If (mdiBusinessSuite2.DESIGN = True) Then
            Me.Text = "Emp: " & grdEmployee.piEmployeeID
        End If
    End Sub
    ' APPLY CONFIGURATION
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' The group email link is shown only when the Contact2Lic configuration entry is true
            ' and RIGHT_CONTACT is at least 3; sbrDataGuard later only enables or disables it.
            If CType(mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic"), Boolean) And mdiBusinessSuite2.RIGHT_CONTACT >= 3 Then
                lnkGroupEmail.Visible = True
            Else : lnkGroupEmail.Visible = False
            End If
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' Format の管理
        dtePositionAsAt.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        ' The country list is restricted to the current organization and loaded here, before the
        ' employee grid, because the grid's country filter is read from this combo's
        ' SelectedValue.
        With fcbCountryWithEmployee
            .DisplayField = FieldComboBox.eField.CountryWithEmployee
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CountryWithEmployee
            .LoadDataSet()
        End With

        With grdEmployee
            .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
            .CaptionText = clsEagle.譯句子("Employee: ")
        End With

        With grdPosition
            .ShowColumn = PositionGrid.eGridStyle.PositionHistory_Auto
            ' Starts with the same -1 that batLoad_grdPositionByEmployee uses when no employee is
            ' selected, until the first real load.
            .FindByEMPLOYEE_ID = -1
            .FindByOldPosition = PositionGrid.eBoolean.No
            .ShowColumn = PositionGrid.eGridStyle.PositionHistory_Auto
            .CaptionText = clsEagle.譯句子("Position: ")
        End With
    End Sub
    Private Sub sbrControlSetting()
        ' Visits top-level controls only; sbrScanControl handles the nesting.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next ctlForm
    End Sub
    '========================================================================
    ' ユーチャー　イベント (Event)
    '------------------------------------------------------------------------
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlControl As Control = ctlAllControl

        With clsMDI
            ' TOOLTIP
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(.載幫助(Me.Name, ctlControl.Name)))
            ' Recursion happens only into controls whose type is listed in clsMDI.ContainerType,
            ' so children of an unlisted container type get no tooltip.
            If (Array.IndexOf(.ContainerType, ctlControl.GetType) >= 0) Then
                For Each ctlContainer In ctlControl.Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
        ctlControl = Nothing
    End Sub
    Private Sub frmEmployeeQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run first: the grids need their organization filter and column style before
        ' LoadEmployee is called below.
        sbrApplyConfig()

        If (mdiBusinessSuite2.SHOW_TOOL_TIP = True) Then
            sbrControlSetting()
        End If

        ' TRANSLATE CONTROL NAME (3)
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' FORM VIRTUALIZATION
        With grdEmployee
            ' The first load excludes discontinued employees, matching the unchecked checkbox.
            .FindByDisconEmployee = EmployeeGrid.eBoolean.No
            .LoadEmployee()
            .TransferToVariable()
        End With

        batLoad_grdPositionByEmployee()

        ' Set only after both grids hold data, so from here on employee cell changes and radio
        ' changes take effect.
        bNotInitialize = True

        sbrToText_PositionGrid()

        sbrVariable()

    End Sub
    ' BEFORE FORM IS CLOSING
    Private Sub frmEmployeeQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the list of open forms; ArrayList.Remove does nothing if
        ' the name is absent.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    ' 使用鍵盤
    Private Sub grdEmployee_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.CurrentCellChanged

        ' Ignored while the employee grid is still loading or before initialization finishes;
        ' otherwise it records the change for MouseUp and refreshes the position side.
        If grdEmployee.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            With grdEmployee
                .TransferToVariable()
            End With
            batLoad_grdPositionByEmployee()

            sbrToText_PositionGrid()

            sbrVariable()
        End If

    End Sub
    ' 使用滑鼠
    Private Sub grdEmployee_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEmployee.MouseUp
        ' Refreshes only when no cell change preceded it, e.g. clicking the row that is already
        ' current; clicking a new row runs CurrentCellChanged first, which sets the flag, so this
        ' handler skips and resets it.
        If Not (bCellChange) Then
            With grdEmployee
                .TransferToVariable()
            End With
            batLoad_grdPositionByEmployee()

            sbrToText_PositionGrid()

            sbrVariable()
        End If
        bCellChange = False
    End Sub
    Private Sub grdPosition_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPosition.CurrentCellChanged
        ' A position row change only updates the job description and caption; the position grid is
        ' not reloaded.
        If grdPosition.NotLoadDataSet Then
            bCellChange = True
            sbrToText_PositionGrid()
            sbrVariable()
        End If
    End Sub
    Private Sub grdPosition_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPosition.MouseUp
        If Not bCellChange Then
            sbrToText_PositionGrid()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Handles Leave of both grids, so focus moving away always clears the flag.
    ''' </summary>
    Private Sub grdEmployee_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.Leave, grdPosition.Leave
        bCellChange = False
    End Sub
    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCountryWithEmployee.SelectedIndexChanged
        ' All three conditions must hold; bReset keeps this silent during a reset. Country and
        ' name are applied as view filters on the data already loaded, without calling
        ' LoadEmployee.
        If IsNumeric(fcbCountryWithEmployee.SelectedValue) And fcbCountryWithEmployee.NotLoadDataSet And Not bReset Then
            With grdEmployee
                .ViewByCountryID = fcbCountryWithEmployee.SelectedValue
                .ViewByFullName = txtSearchFullName.Text
                .TransferToVariable()
            End With

            batLoad_grdPositionByEmployee()

            ' After filtering, the email link is disabled when no employee rows remain visible.
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub chkShowDisconEmployee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconEmployee.CheckedChanged
        If Not bReset Then
            batLoad_grdEmployeeByDiscon_ViewCountryFullName()
            batLoad_grdPositionByEmployee()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub radEmployeeView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles radLocation.CheckedChanged, radParticular.CheckedChanged, radContact.CheckedChanged
        ' CheckedChanged fires for the button being unchecked and for the one being checked; only
        ' the checked one proceeds, so batShowColumn_Translate runs once per switch.
        If bNotInitialize Then
            If CType(sender, RadioButton).Checked Then
                sRadioButton = CType(sender, RadioButton).Name
                batShowColumn_Translate()
            End If
        End If
    End Sub
    Private Sub dtePositionAsAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtePositionAsAt.ValueChanged
        If Not bReset Then
            With grdPosition
                ' Only the date strip is used, and only the position grid reloads; the employee
                ' filter is kept.
                .FindByPositionAsAt = dtePositionAsAt.Value.Date
                .LoadPosition()
            End With

            sbrToText_PositionGrid()
        End If
    End Sub
    ''' <summary>
    ''' Runs on every key release in the search box, so each keystroke reapplies the country and
    ''' name view filters.
    ''' </summary>
    Private Sub txtSearchFullName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchFullName.KeyUp
        With grdEmployee
            .ViewByCountryID = fcbCountryWithEmployee.SelectedValue
            .ViewByFullName = txtSearchFullName.Text
            .TransferToVariable()
        End With

        batLoad_grdPositionByEmployee()
        sbrDataGuard()
        sbrVariable()
    End Sub
    Private Sub lnkGroupEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGroupEmail.LinkClicked
        ' The dialog receives the form's current country, name and discontinued filters; it is
        ' disposed after ShowDialog returns because a modally shown form is not disposed on close.
        Dim mfrmGroupEmail As New frmGroupEmail
        With mfrmGroupEmail
            .Icon = Me.Icon
            .reMaster = frmGroupEmail.eMaster.Employee
            .riFieldID = 0
            .riCountryID = fcbCountryWithEmployee.SelectedValue
            .rsCompanyNameBranch = ""
            .rsFullName = txtSearchFullName.Text.Trim
            .rbDisconBnkSupCusOrg = False
            .rbDisconPerIchEmp = chkShowDisconEmployee.Checked
            .rbAllOrganization = False
            .ShowDialog()
        End With
        mfrmGroupEmail.Dispose()
    End Sub
    '========================================================================
    ' MEANU EVENT
    '------------------------------------------------------------------------
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim mfrmChangeLabel As New frmChangeLabel
        With mfrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means no label change was made; with rbReverse the grid columns
            ' and all form controls are translated again.
            If Not (.rsNewText = "") Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    batShowColumn_Translate()
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
        End With
        mfrmChangeLabel.Dispose()
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim mfrmHelp As New frmHelp
        With mfrmHelp
            ' Must be called before psHelpTipTitle and psHelpTipNote are read, since those
            ' properties are filled by it.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items

            End With
            .ShowDialog()
        End With
        mfrmHelp.Dispose()
    End Sub
    '========================================================================
    ' SUBROUTINE BUTTON EVENT
    '------------------------------------------------------------------------
    Private Sub batLoad_grdEmployeeByDiscon_ViewCountryFullName()
        With grdEmployee
            If chkShowDisconEmployee.Checked Then
                .FindByDisconEmployee = EmployeeGrid.eBoolean.Yes
            Else : .FindByDisconEmployee = EmployeeGrid.eBoolean.No
            End If
            ' The full reload happens first, and the country and name view filters are reapplied
            ' afterwards to the new data.
            .LoadEmployee()
            .ViewByCountryID = fcbCountryWithEmployee.SelectedValue
            .ViewByFullName = txtSearchFullName.Text
            .TransferToVariable()
        End With
    End Sub
    Private Sub batLoad_grdPositionByEmployee()
        With grdPosition
            ' An id of 0, e.g. when the filters leave no employee selected, is mapped to -1 for
            ' the position search.
            If (grdEmployee.piEmployeeID = 0) Then
                .FindByEMPLOYEE_ID = -1
            Else
                .FindByEMPLOYEE_ID = (grdEmployee.piEmployeeID)
            End If
            ' Date drops the time part, so the as-at filter compares calendar dates only.
            .FindByPositionAsAt = dtePositionAsAt.Value.Date
            .LoadPosition()
        End With
    End Sub
    Private Sub batShowColumn_Translate()
        With grdEmployee
            If chkShowDisconEmployee.Checked Then
                .FindByDisconEmployee = EmployeeGrid.eBoolean.Yes
            Else : .FindByDisconEmployee = EmployeeGrid.eBoolean.No
            End If
            ' sRadioButton stays Nothing until a radio button is checked; then no case matches and
            ' the current column style is kept.
            Select Case sRadioButton
                Case "radParticular"
                    .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = EmployeeGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = EmployeeGrid.eGridStyle.Contact_Auto
            End Select
            .LoadEmployee()
            .ViewByCountryID = fcbCountryWithEmployee.SelectedValue
            .ViewByFullName = txtSearchFullName.Text

            ' Restores a current row only when rows are visible; the upper argument is the last
            ' row index, e.g. 9 for 10 rows.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, (.RowCount - 1))
            End If

            clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        End With
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Must be set before the controls are changed below, or unchecking the checkbox alone
        ' would already trigger a full employee reload.
        bReset = True
        chkShowDisconEmployee.Checked = False
        ' Sets the country combo to 0 as the value for the reset filter; its change handler is
        ' silenced by bReset.
        fcbCountryWithEmployee.SelectedValue = 0
        txtSearchFullName.ResetText()

        batLoad_grdEmployeeByDiscon_ViewCountryFullName()
        batLoad_grdPositionByEmployee()
        sbrDataGuard()
        sbrVariable()
        ' Cleared only after all reloads, so handlers behave normally again.
        bReset = False
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    '========================================================================
    ' Other Sub
    '------------------------------------------------------------------------
    Private Sub sbrToText_PositionGrid()
        With grdPosition
            .TransferToVariable()
            ' The date is appended using the default Date-to-String conversion, not FORMAT_DATE.
            .CaptionText = clsEagle.譯句子("Position as at ") & dtePositionAsAt.Value.Date
            txtJobDescription.Text = .ptJobDescription
        End With
    End Sub
    Private Sub sbrDataGuard()
        ' VisibleRowCount reflects the filtered view, so a filter that hides every row also
        ' disables the email link.
        If (grdEmployee.VisibleRowCount = 0) Then
            lnkGroupEmail.Enabled = False
        Else : lnkGroupEmail.Enabled = True
        End If
    End Sub
End Class
