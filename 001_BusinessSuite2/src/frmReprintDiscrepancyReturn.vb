' Lets the user pick a discrepancy return by supplier, or by typing its full number. After an
' OK/Cancel confirmation, it passes the return's ID with False to clsEagle and reloads the return
' list. Load configures clsEagle, clsMDI and both combo boxes from global settings, can attach
' tool tips, and translates the form. It also reads the number-format lengths that the KeyUp
' lookup depends on. Each selection change ends with sbrDataGuard, which enables the reprint
' button only for a positive return ID, and with sbrVariable.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmReprintDiscrepancyReturn

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    Private MDI As New mdiBusinessSuite2()

    ''' <summary>
    ''' Return instruction ID found from the number typed into fcbReturnNo; it is reselected after
    ''' the supplier combo is updated.
    ''' </summary>
    Dim iLastReturnInstID As Integer

    Dim bNotInitialize As Boolean

    Dim mbrOkCancel As MsgBoxResult

    Dim ctlForm, ctlContainer As Control

    ''' <summary>
    ''' The three lengths below are filled by sbrApplyInitialize from clsEagle after it reads the
    ''' "Return No" settings.
    ''' </summary>
    Dim iPrefixLen As Integer
    Dim iDigitLen As Integer
    Dim iReturnNoLen As Integer

    Private Sub sbrVariable()

        ' Only in DESIGN mode does the title show the selected return ID, supplier ID and
        ' organization.
        If DESIGN Then
            Me.Text = "RetInstID:" & CStr(fcbReturnNo.SelectedValue) _
            & "  SupID:" & CInt(fcbSupplierWithReturn.SelectedValue) _
            & "   Org:" & ORGANIZATION_ID
        End If

    End Sub

    Private Sub sbrApplyConfig()

        With clsEagle

            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET

        End With


        With clsMDI

            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET

        End With

        ' Both combo boxes are limited to this organization and to FindByPrint = Yes before their
        ' data is loaded.
        With fcbSupplierWithReturn
            .DisplayField = FieldComboBox.eField.SupplierWithReturn
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .DisplayField = FieldComboBox.eField.SupplierWithReturn

            .LoadDataSet()
        End With

        With fcbReturnNo
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes

            ' The return list is further limited to the start and end dates that clsNebula derives
            ' from DATA_PERIOD.
            .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.MaterialReturnNo
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next

    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ' Tip text is looked up by form name and control name through clsMDI, then passed
            ' through clsEagle's sentence method.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Controls whose type appears in clsMDI.ContainerType are scanned recursively, so
            ' controls inside panels or groups also get tips.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                'loop to sbrScanControl if the Controls is a container
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

    Private Sub sbrApplyInitialize()
        With clsEagle
            Call .讀自動號碼("Return No", ORGANIZATION_ID)
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            ' A typed number must have prefix plus digits plus two more characters; for example,
            ' prefix 3 and digits 5 give 10.
            iReturnNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub

    Private Sub frmResetReturnOrderLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call sbrApplyConfig()

        If SHOW_TOOL_TIP = True Then
            'If user choose to Hide Tool Tip, then something must be happened to 'Hide' it.
            Call sbrControlSetting()
        End If

        'Translate Languague
        Call clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        'Initialize
        Call sbrApplyInitialize()
        ' A value of -1 is used when no supplier is chosen; the supplier handler and the reprint
        ' handler use the same rule.
        fcbReturnNo.ViewBySupplierID = -1

        bNotInitialize = True

        '設定鈕掣的有效範圍
        Call sbrDataGuard()

        Call sbrVariable()
    End Sub


    Private Sub frmReprintDiscrepancyReturnNote_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from FORM_OPEN_ARRAYLIST as it closes.
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub fcbSupplierWithDiscrepancy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithReturn.SelectedIndexChanged
        ' Acts only when the value is numeric and NotLoadDataSet is True; a supplier value of 0
        ' means no filter.
        If IsNumeric(fcbSupplierWithReturn.SelectedValue) And fcbSupplierWithReturn.NotLoadDataSet = True Then
            If CInt(fcbSupplierWithReturn.SelectedValue) = 0 Then
                fcbReturnNo.ViewBySupplierID = -1
            Else
                fcbReturnNo.ViewBySupplierID = CInt(fcbSupplierWithReturn.SelectedValue)
            End If

            ' Clearing the return to 0 keeps the button disabled until a return of the new
            ' supplier is picked.
            fcbReturnNo.SelectedValue = 0
            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub

    Private Sub fcbReturnNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbReturnNo.SelectedIndexChanged
        If IsNumeric(fcbReturnNo.SelectedValue) And fcbReturnNo.NotLoadDataSet = True Then

            Call sbrDataGuard()
            Call sbrVariable()

        End If

    End Sub

    Private Sub fcbReturnNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbReturnNo.KeyUp


        ' The lookup runs only when the trimmed text length equals iReturnNoLen exactly, not on
        ' every key.
        If Trim(fcbReturnNo.Text).Length = iReturnNoLen Then

            iLastReturnInstID = clsEagle.取材料差異退還指示證(fcbReturnNo.Text)
            Call clsEagle.讀材料退還指示(iLastReturnInstID)

            If clsEagle.pbReturnInstPrint = False Then
                fcbReturnNo.SelectedValue = 0
            End If

            fcbSupplierWithReturn.SelectedValue = 0
            fcbSupplierWithReturn.SelectedValue = clsEagle.piSupplierID
            fcbReturnNo.SelectedValue = iLastReturnInstID

            Call sbrDataGuard()
            Call sbrVariable()

        End If

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel

            .rfrmScannedForm = Me

            .ShowDialog()

            ' An empty rsNewText means the label dialog made no change, so nothing is
            ' retranslated.
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Translate is assigned again so clsEagle picks up TRANSLATE_DATASET after the
                ' label change.
                clsEagle.Translate = TRANSLATE_DATASET
            End If


            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnAllowRePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowRePrint.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Return # '") & fcbReturnNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Discrepancy Return"))

        If mbrOkCancel = MsgBoxResult.Ok Then
            With fcbReturnNo
                ' The selected return ID is passed with False. The list is then reloaded so it
                ' reflects the change.
                Call clsEagle.標材料差異退還指示已列印(CInt(.SelectedValue), False) '重新定位，重新下載資料
                .DisplayField = FieldComboBox.eField.MaterialReturnNo
                .LoadDataSet()
                ' After the reload, the supplier filter is applied again: -1 when the supplier is
                ' 0, otherwise that supplier's ID.
                If CInt(fcbSupplierWithReturn.SelectedValue) = 0 Then .ViewBySupplierID = -1 Else .ViewBySupplierID = CInt(fcbSupplierWithReturn.SelectedValue)
            End With

            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
        ' A SelectedValue of 0 or below, including the reset value 0 used above, disables the
        ' reprint button.
        If CInt(fcbReturnNo.SelectedValue) > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If

    End Sub

End Class
