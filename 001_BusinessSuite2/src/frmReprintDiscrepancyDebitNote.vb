''' <summary>
''' A form for choosing a supplier and one of its printed debit notes, then calling
''' clsEagle.標材料差異索款指示已列印 with that note's id and False so the note can be printed again. On load,
''' the form gives clsEagle and clsMDI the connection and translation settings. It also loads both
''' combo boxes, filtered by organization, printed status and the current data period, and reads the
''' note-number lengths. Picking a supplier narrows the note list, and typing a complete note number
''' finds its supplier and then selects the note. Every selection path ends with sbrDataGuard, which
''' enables the reprint button, and sbrVariable.
''' </summary>
Public Class frmReprintDiscrepancyDebitNote
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Holds the id that fcbDebitNo_KeyUp finds from the typed note number; it is selected in
    ''' fcbDebitNo once the supplier filter has been applied.
    ''' </summary>
    Private iLastDebitInstID As Integer
    Private bNotInitialize As Boolean
    Private mbrOkCancel As MsgBoxResult

    Private ctlForm, ctlContainer As Control
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' iDebitNoLen is the exact trimmed length the typed text must have before fcbDebitNo_KeyUp
    ''' tries a lookup.
    ''' </summary>
    Private iPrefixLen, iDigitLen, iDebitNoLen As Integer '自動號碼設定 Debit Instruction No

    Private Sub sbrVariable()
        ' The title only shows the selected ids in design mode, so the caption stays unchanged in
        ' normal use.
        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "InvInstID:" & CStr(Me.fcbDebitNo.SelectedValue) & "  SupID:" & CInt(Me.fcbSupplierWithDebit.SelectedValue) & _
            "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If
    End Sub

    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

        With Me.fcbSupplierWithDebit
            .DisplayField = BusinessSuite2.FieldComboBox.eField.SupplierWithBillDebit
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = BusinessSuite2.FieldComboBox.eBoolean.Yes
            .FindByBill = BusinessSuite2.FieldComboBox.eBoolean.No
            .DisplayField = BusinessSuite2.FieldComboBox.eField.SupplierWithBillDebit
            .LoadDataSet()
        End With

        With Me.fcbDebitNo

            .DisplayField = BusinessSuite2.FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = BusinessSuite2.FieldComboBox.eBoolean.Yes
            ' The from and till dates come from mdiBusinessSuite2.DATA_PERIOD, so only notes
            ' inside the current period are listed.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindByBill = BusinessSuite2.FieldComboBox.eBoolean.No
            .DisplayField = BusinessSuite2.FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls 'This loops through all the controls in the Form
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name))) 'Assigns the tooltip text to the controls on the Form.
            ' Only controls whose type is in clsMDI.ContainerType are searched, so controls nested
            ' in those containers get tooltips too.
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then 'Determines the controls to scan for other controls.
                For Each ctlContainer In .Controls 'This loops through the controls that was specified above.
                    sbrScanControl(ctlContainer)  'It then calls itself again and passes the new container control to be scanned.
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyInitialize()
        'Prefix and digit definition
        With clsEagle
            .讀自動號碼("Debit No", mdiBusinessSuite2.ORGANIZATION_ID) 'Read auto no table
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            ' For example, a prefix length of 3 and a digit length of 4 give 3 + 2 + 4 = 9, so
            ' only text of 9 characters starts a lookup.
            iDebitNoLen = .piPrefixLength + 2 + .piDigitLength '2 is bacause 2 day in : Prefix - yymmdd - digit
        End With

    End Sub

    Private Sub frmResetDebitOrderLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyConfig()

        ' Tooltips are assigned only when SHOW_TOOL_TIP is on, but translation of every control
        ' happens on each load.
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then Call sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        Call Me.sbrApplyInitialize()
        ' -1 is the value the supplier handler uses when supplier 0 is selected, so the note list
        ' starts with no supplier chosen.
        Me.fcbDebitNo.ViewBySupplierID = -1
        bNotInitialize = True 'Enable data guard.
        ' Called here so the reprint button starts disabled unless a note with a positive id is
        ' already selected.
        sbrDataGuard()
        Call sbrVariable()
    End Sub


    Private Sub frmReprintDiscrepancyDebitNote_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The form's name comes off the shared open-forms list when it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub fcbSupplierWithDiscrepancy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithDebit.SelectedIndexChanged
        ' Acts only when the selected value is numeric and NotLoadDataSet is True.
        If IsNumeric(Me.fcbSupplierWithDebit.SelectedValue) = True And Me.fcbSupplierWithDebit.NotLoadDataSet = True Then

            If CInt(Me.fcbSupplierWithDebit.SelectedValue) = 0 Then
                Me.fcbDebitNo.ViewBySupplierID = -1
            Else
                Me.fcbDebitNo.ViewBySupplierID = CInt(Me.fcbSupplierWithDebit.SelectedValue)
            End If
            ' Resetting the note to 0 stops a note from the previous supplier staying selected;
            ' sbrDataGuard then disables the button.
            Me.fcbDebitNo.SelectedValue = 0
            sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub


    Private Sub fcbDebitNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDebitNo.SelectedIndexChanged
        If IsNumeric(Me.fcbDebitNo.SelectedValue) = True And Me.fcbDebitNo.NotLoadDataSet = True Then
            sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbDebitNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbDebitNo.KeyUp
        ' No lookup happens until the trimmed text has exactly iDebitNoLen characters, so partial
        ' typing does nothing.
        If Trim(Me.fcbDebitNo.Text).Length = iDebitNoLen Then

            iLastDebitInstID = clsEagle.取材料差異索款指示證(Me.fcbDebitNo.Text)

            clsEagle.讀供應商帳單指示(iLastDebitInstID)
            If clsEagle.pbDebitInstPrint = False Then
                Me.fcbDebitNo.SelectedValue = 0
            End If
            ' The supplier is set to 0 and then to the found supplier. Each change runs the
            ' supplier handler, which resets the note selection, so the note id must be selected
            ' after these two lines.
            Me.fcbSupplierWithDebit.SelectedValue = 0
            Me.fcbSupplierWithDebit.SelectedValue = clsEagle.piSupplierID
            Me.fcbDebitNo.SelectedValue = iLastDebitInstID
            sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me 'Specifies sending form.
            .ShowDialog()
            ' An empty rsNewText means no label change is applied.
            If .rsNewText <> "" Then 'Checks whether the user actually changed a label.
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' clsEagle gets the shared translation dataset again, so later translated text
                ' uses the changed label.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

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

    Private Sub btnAllowRePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllowRePrint.Click
        ' The message is built from translated pieces around the note text, and nothing changes
        ' unless the user presses OK.
        mbrOkCancel = MsgBox(clsEagle.譯句子("Debit Note # '") & fcbDebitNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Discrepancy Debit Note"))
        If mbrOkCancel = MsgBoxResult.Ok Then

            With Me.fcbDebitNo
                ' The note id comes from the selected value. The list is then reloaded with its
                ' print filter, and the supplier filter is applied again in the same way the
                ' supplier handler does it.
                clsEagle.標材料差異索款指示已列印(CInt(.SelectedValue), False)
                .DisplayField = BusinessSuite2.FieldComboBox.eField.BillDebitNo
                .LoadDataSet()
                If CInt(Me.fcbSupplierWithDebit.SelectedValue) = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = CInt(Me.fcbSupplierWithDebit.SelectedValue)
                End If
            End With
            sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub sbrDataGuard()
        ' CInt of the selected value must be above 0; 0, which the handlers set to clear the
        ' selection, disables the button.
        If CInt(Me.fcbDebitNo.SelectedValue) > 0 Then
            Me.btnAllowRePrint.Enabled = True
        Else
            Me.btnAllowRePrint.Enabled = False
        End If
    End Sub

End Class
