' Runs a form for creating, correcting, deleting and printing a receipt or payment voucher against
' transactions shown in a grid. Picking a grid row runs sbrToText_VoucherGrid, which copies that
' row into the entry controls. Each control's change handler then marks the data as changed and
' calls sbrDataGuard, which enables the buttons. The buttons call clsEagle to write the voucher,
' reload the grid and copy the row back again. The flags bNotInitialize, bToTextSub and bReset
' keep the handlers quiet while the code itself is filling the controls, so the order in which
' these flags are set and cleared matters.
Option Strict On
Option Explicit On
Imports BusinessSuite2.mdiBusinessSuite2
Public Class frmVoucher

    ''' <summary>
    ''' After each database call, clsEagle holds the result in properties such as pbSuccess, pbExist
    ''' and psFirstNo, so the caller reads them right after the call.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

#Region "public/premitive variable"

    Private iCurrencyID As Integer
    ''' <summary>
    ''' A value of 0 or less means the selected transaction has no stored voucher yet. sbrDataGuard
    ''' uses this to choose between enabling Add and enabling Correct, Delete and Print. btnNext
    ''' sets it back to 0.
    ''' </summary>
    Private iVoucherID As Integer

    '            'ritransactID and riVoucherPerID is Public Variable, which
    '            is not necessary to be here

    Private iLastMailToIndex As Integer
    ''' <summary>
    ''' Counts the tries in btnAdd's numbering loop, which stops after 300.
    ''' </summary>
    Private iCountAdd As Integer

    ''' <summary>
    ''' Holds either the selected row's voucher number or the number just made by btnAdd. btnPrint
    ''' passes it to the print form.
    ''' </summary>
    Private sVoucherNo As String
    Private sVoucherAttention As String

    ''' <summary>
    ''' Set to True only around the reload in chkNameOnly_CheckedChanged, so the company-change
    ''' handler does not reload the person list or the address.
    ''' </summary>
    Private bNameOnlyChecking As Boolean                    ' Boolean to indicate that NameOnly is checked

    ''' <summary>
    ''' True when the form was opened with riTransactID &gt; 0. For a row without a voucher, the
    ''' person and attention then come from riVoucherPerID and rsVoucherAttention instead of the
    ''' grid row.
    ''' </summary>
    Dim bCallForm As Boolean
    ''' <summary>
    ''' Copied from the grid row. Once a voucher is printed, sbrDataGuard turns off Correct, Delete
    ''' and Print.
    ''' </summary>
    Dim bVoucherPrint As Boolean
    ''' <summary>
    ''' For a stored voucher this is taken from the row. For a new one it is True unless debit is
    ''' greater than credit, which matches the series that btnAdd picks.
    ''' </summary>
    Private bIsReceipt As Boolean

    ''' <summary>
    ''' These lengths, and the first numbers below, are read once in sbrApplyInitialize and passed
    ''' back to the number generator on every try in btnAdd.
    ''' </summary>
    Private iPrefixPaymentVoucherLen As Integer
    Private iDigitPaymentVoucherLen As Integer

    Private iPrefixReceiptLen As Integer
    Private iDigitReceiptLen As Integer

    Private sFirstPaymentVoucherNo As String                'Only for Automatic Number
    Private sFirstReceiptNo As String

    ''' <summary>
    ''' Stays False until Load has loaded the grid, then is set to True and never cleared. Until
    ''' then, every guarded handler does nothing.
    ''' </summary>
    Private bNotInitialize As Boolean                       ' Prevent EVENT Run
    Private bCellChange As Boolean                          ' Prevent btnDelete Reset Grid
    Private bReset As Boolean                               ' Prevent DataError during reset
    ''' <summary>
    ''' sbrToText_VoucherGrid sets controls one after another, so without this flag each assignment
    ''' would mark the data as changed and run sbrDataGuard partway through.
    ''' </summary>
    Private bToTextSub As Boolean                           ' Prevent DataChange during ToText
    Private bDataChanged As Boolean                         ' Boolean to prompt Data MayBe Lost

    Private mbrOkCancel As MsgBoxResult                     ' Global Variable for MsgBox Result
    Private mbrYesNo As MsgBoxResult                        ' Global Variable for MsgBox Result

#End Region

#Region "Form Item"

    ''' <summary>
    ''' Used only as loop variables by sbrControlSetting and sbrScanControl.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

#End Region

#Region "Public/Premitive Variable"

    ''' <summary>
    ''' sbrApplyConfig reads this during Load, so it must be set before the form loads for the grid
    ''' to be limited to one transaction and for Add to be allowed. Afterwards sbrToText_VoucherGrid
    ''' overwrites it with the selected row's transaction.
    ''' </summary>
    Friend riTransactID As Integer
    Friend riLoginPersonID As Integer

    ''' <summary>
    ''' Person used for a new voucher when the form was opened for one transaction. It is read by
    ''' btnNext and by sbrToText_VoucherGrid.
    ''' </summary>
    Friend riVoucherPerID As Integer

    ''' <summary>
    ''' When this is empty, the attention field is made mandatory. It also becomes the Voucher To
    ''' text of a new voucher whose row has no company.
    ''' </summary>
    Friend rsVoucherTo As String
    Friend rsVoucherAttention As String
    ''' <summary>
    ''' Put into the description box after Load, but only when the form was opened for a transaction
    ''' that has no voucher yet.
    ''' </summary>
    Friend rsTransactionDescription As String
    ''' <summary>
    ''' A non-blank value, after trimming, replaces the company's stored mail address in
    ''' sbrGetAddress_LoadpncMailAttention.
    ''' </summary>
    Friend rtVoucherAddress As String = "" 'Added and Used by Imail.

    Private MDI As New mdiBusinessSuite2

#End Region

#Region "FormVariableD"

#Region "Grid"

#End Region

#End Region


#Region "Form ContainerControl"

    ''' <summary>
    ''' Does nothing unless DESIGN is set. In that case it writes the current IDs into the caption
    ''' so their state can be watched while the form is used.
    ''' </summary>
    Private Sub sbrVariable()

        If DESIGN Then
            Text = "Vou:" & iVoucherID & "   rTrn:" & riTransactID & "   Com:" & CInt(fcbVoucherTo.SelectedValue) _
                & "   Per:" & CInt(fcbFullName.SelectedValue) & "   Cur:" & iCurrencyID & "   Attn:" & pncVoucherAttention.Text
        End If

    End Sub

    ''' <summary>
    ''' Copies the global connection and translation settings into clsEagle and clsMDI. Load calls
    ''' it first because the later setup steps call into both objects.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With

    End Sub

    ''' <summary>
    ''' Sets up each list control and the grid filter. The grid is not loaded here; Load does that
    ''' with LoadVoucher after this returns.
    ''' </summary>
    Private Sub sbrApplyConfig()

        dteVoucherDate.CustomFormat = FORMAT_DATE

        'The voucher may be to a employee/customer where pncVoucherAttention is just there
        If clsNebula.查是無或空(rsVoucherTo) Then pncVoucherAttention.Mandatory = True

        ' Offers the distinct transaction descriptions of this organization, limited to the start
        ' and end dates of DATA_PERIOD.
        With dcbTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription

            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD)

            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        With fcbVoucherTo
            .DisplayField = FieldComboBox.eField.Company
            .FindByDisconMasters = FieldComboBox.eBoolean.None
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With

        With fcbFullName
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .FindByORGANIZATION_ID = -2
            .FindByMasterORGANIZATION_IDs = -2

            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .LoadDataSet()
        End With

        With pncVoucherAttention
            .FindByPersonID = 0
            .LoadPersonName()

            ' -1 is the attention value this form sets whenever the text is filled in by code. The
            ' SelectedIndexChanged handler also changes 0 into -1.
            .SelectedValue = -1
        End With

        With fcbSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With grdVoucher
            .ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
            .FindByAccountOrgID = ORGANIZATION_ID
            ' A transaction passed in from outside takes priority over the rights check, and it
            ' also marks the form as called (bCallForm).
            If riTransactID > 0 Then
                bCallForm = True
                .FindByTransactID = riTransactID
            ElseIf (RIGHT_PURCHASING >= 3 And (RIGHT_INVOICING >= 3 Or RIGHT_PRODUCT_SALE >= 3)) _
                    Or RIGHT_FINANCE_TOOL >= 3 Then
                ' With purchasing rights and sales or invoicing rights, or with finance-tool
                ' rights, every transaction type except deposits is shown.
                .FindByTransactType = VoucherGrid.eTransactType.NOT_DEPOSIT
            Else
                ' Only one of these two lines can apply here, because having both rights is caught
                ' by the branch above. For example, purchasing 3, invoicing 1, sale 1 and finance
                ' 0 gives PAY. If no right reaches 3, no type filter is set.
                If RIGHT_PURCHASING >= 3 Then .FindByTransactType = VoucherGrid.eTransactType.PAY
                If RIGHT_INVOICING >= 3 Or RIGHT_PRODUCT_SALE >= 3 Then .FindByTransactType = VoucherGrid.eTransactType.COLLECT
            End If
            ' The grid shows only transactions dated inside the current data period.
            .FindFromTransactDate = clsNebula.取時期之開始日(DATA_PERIOD)
            .FindTillTransactDate = clsNebula.取時期之結束日(DATA_PERIOD)
            .FindByContra = VoucherGrid.eBoolean.No
            .ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
        End With

    End Sub

    ''' <summary>
    ''' Reads the numbering settings for the payment voucher series and the receipt series. Each
    ''' read leaves its result in clsEagle's psFirstNo, piPrefixLength and piDigitLength, so these
    ''' are copied out before the next read replaces them.
    ''' </summary>
    Private Sub sbrApplyInitialize()

        With clsEagle
            .讀自動號碼("Payment Voucher No", ORGANIZATION_ID)
            sFirstPaymentVoucherNo = .psFirstNo
            iPrefixPaymentVoucherLen = .piPrefixLength
            iDigitPaymentVoucherLen = .piDigitLength
        End With

        With clsEagle
            .讀自動號碼("Receipt No", ORGANIZATION_ID)
            sFirstReceiptNo = .psFirstNo
            iPrefixReceiptLen = .piPrefixLength
            iDigitReceiptLen = .piDigitLength
        End With

    End Sub

    ''' <summary>
    ''' Walks the form's top-level controls. sbrScanControl then goes down into the nested ones.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Gives each control a translated tooltip, looked up by the form's name and the control's
    ''' name, and recurses into the control's children. It only recurses when the control's exact
    ''' runtime type is listed in clsMDI.ContainerType, because Array.IndexOf compares the Type
    ''' objects.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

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

#Region "Eagle Form Item"

    Private Sub frmVoucherLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order matters: the options give the connection, the config sets the grid filter, and
        ' the initialize step reads the numbering.
        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()

        If SHOW_TOOL_TIP = True Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        ' Stays disabled until batReload_fcbFullName finds chkIndividual checked.
        fcbFullName.Enabled = False
        sVoucherAttention = ""

        With grdVoucher
            .LoadVoucher()
            ' Starts on the last row of the grid, if it has any rows.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
        End With

        ' Set before the first copy into the controls so that sbrDataGuard and the handlers are
        ' active from then on. During the copy itself, bToTextSub still keeps them quiet.
        bNotInitialize = True

        sbrToText_VoucherGrid()

        ' For a transaction passed in that has no voucher yet, the caller's description replaces
        ' the one copied from the row.
        If bCallForm = True And iVoucherID <= 0 Then
            With pncVoucherAttention
            End With
            dcbTransactionDescription.Text = rsTransactionDescription
        End If

     
        ' Assigning the description above can run its change handler, which marks the data as
        ' changed. Clearing the flag here stops a close straight after opening from asking about
        ' unsaved changes.
        bDataChanged = False
        sbrDataGuard()

        sbrVariable()

        grdVoucher.Focus()

    End Sub

#End Region

#Region "Eagle Closing Form"

    Private Sub frmVoucherLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Answering No cancels the close, and the form stays in FORM_OPEN_ARRAYLIST.
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
                MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " + Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Removing the form name from FORM_OPEN_ARRAYLIST happens only when the form really
        ' closes.
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

#End Region

#Region "Data Grid"

    Private Sub grdVoucher_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles grdVoucher.CurrentCellChanged

        'Note:
        '       Remarks of bNotInitialize please refer to other page.
        '       Similar for bNameOnlyChecking
        '       bCellChange is used in Grid_MouseUp. The CurrentCellChanged event will run before any other events.

        If grdVoucher.NotLoadDataSet And bNotInitialize Then
            ' Tells the MouseUp that follows this event that the row has already been copied, so a
            ' click does not copy it twice.
            bCellChange = True
            sbrToText_VoucherGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' A click on the row that is already current does not raise CurrentCellChanged, so the copy is
    ''' done here in that case. The flag is cleared after every mouse-up.
    ''' </summary>
    Private Sub grdVoucher_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdVoucher.MouseUp

        'Note :
        '       Run sbrToText ONLY when the EVENT is NOT RUN by Current Cell Changed
        '       Usually happen to Quick Click
        '       Please be careful if you would add the variable in somewhere 

        If bCellChange = False Then
            sbrToText_VoucherGrid()
            sbrDataGuard()
            sbrVariable()
        End If

        bCellChange = False

    End Sub

    Private Sub grdVoucher_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVoucher.Leave
        ' Clears a flag left by keyboard movement, which changes the cell without a mouse-up, so
        ' that the next click still refreshes the controls.
        bCellChange = False
    End Sub

#End Region

#Region "Main Combo Box"

    Private Sub fcbVoucherTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles fcbVoucherTo.SelectedIndexChanged

        'Remarks of bNotInitialize please refer to other page.
        'When bNameOnlyChecking = True, VoucherTo will change (and change allowed) due to
        'its ComboBox reload data with changed DisplayMember
        'This changed selecting processing will eliminate in RadioGroup Changed

        If fcbVoucherTo.NotSystemChange = True And bNotInitialize = True And bNameOnlyChecking = False Then

            ' The person list is filtered by the selected company, so a new company means the list
            ' has to be reloaded, but only while individual mode is on.
            If chkIndividual.Checked Then batReload_fcbFullName()
            sbrGetAddress_LoadpncMailAttention()
            sbrDataGuard()
            sbrVariable()

        End If
    End Sub

    Private Sub fcbFullName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles fcbFullName.SelectedIndexChanged

        If fcbFullName.NotSystemChange = True And bNotInitialize = True Then
            ' Picking a person changes the address source and the attention list, and also counts
            ' as a data change unless the code itself is filling the form.
            sbrGetAddress_LoadpncMailAttention()
            If bReset = False And bToTextSub = False Then bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub dcbTransactionDescription_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dcbTransactionDescription.TextChanged, dcbTransactionDescription.SelectedIndexChanged

        ' Handles both typing and picking from the list, because either one changes the
        ' description that is saved.
        If dcbTransactionDescription.NotSystemChange = True And bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub pncVoucherAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pncVoucherAttention.SelectedIndexChanged

        If bNotInitialize = True Then
            ' Changes a 0 selection to -1, the same value the code uses everywhere else when it
            ' fills in the attention.
            If CInt(pncVoucherAttention.SelectedValue) = 0 Then pncVoucherAttention.SelectedValue = -1
            If bReset = False And bToTextSub = False Then bDataChanged = True
        End If

    End Sub

#End Region

#Region "Main Other Control"

    ''' <summary>
    ''' Also handles SelectedIndexChanged, so on a selection both attention handlers run. This one
    ''' keeps sVoucherAttention in step with the visible text.
    ''' </summary>
    Private Sub pncVoucherAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pncVoucherAttention.TextChanged, pncVoucherAttention.SelectedIndexChanged

        If bNotInitialize = True Then
            sVoucherAttention = pncVoucherAttention.Text
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub Particular_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles numVoucherAmount.TextChanged, fcbVoucherTo.TextChanged

        ' Typing an amount or a Voucher To name marks the data as changed and re-checks the
        ' buttons.
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
        End If

    End Sub

    Private Sub numVoucherAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numVoucherAmount.LostFocus

        ' The text is reformatted only when it parses as a number. Invalid text is left as it is,
        ' so fxDataError can see it through IsError.
        If numVoucherAmount.IsNumber Then
            numVoucherAmount.Text = Format(CDec(numVoucherAmount.Text), FORMAT_CURRENCY)
        End If

    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' Opens the tutorial page in the default browser. If that fails, the message shows the
            ' same address so the user can open it some other way.
            System.Diagnostics.Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=154#Receipt_Payment_Voucher")
        Catch ex As System.Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=154#Receipt_Payment_Voucher' with other browser")
        End Try
    End Sub

#End Region

#Region "Radio Button"

    Private Sub radGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDiscontinued.CheckedChanged
        'Note :
        '       NotInitialize is just an variable making sure the MAIN form is fully initialize.
        '       Sometime Region is need to be processing the VALUE after Final INITIALIZING

        If bNotInitialize = True And bToTextSub = False Then
            With pncVoucherAttention
                .FindByPersonID = 0
                .LoadPersonName()
            End With
            ' Reloading the company list with or without discontinued companies clears its
            ' selection, so the person list and the address are rebuilt after it.
            batReload_fcbVoucherTo()
            batReload_fcbFullName()
            sbrGetAddress_LoadpncMailAttention()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub chkNameOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNameOnly.CheckedChanged
        'bNameOnlyChecking is special for the RadioGroup setting label is changed.
        'As Label is changed, it NO EVENT will be run.
        'The index of the MailTo is changed during reload of data 

        If bNotInitialize = True Then
            bNameOnlyChecking = True
            ' The reload swaps the display member and sets the selection back to 0. The index is
            ' saved first and put back afterwards to keep the same entry chosen.
            iLastMailToIndex = fcbVoucherTo.SelectedIndex
            batReload_fcbVoucherTo()
            fcbVoucherTo.SelectedIndex = iLastMailToIndex
            bNameOnlyChecking = False
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one has no bNotInitialize or bToTextSub guard. It also runs
    ''' whenever sbrToText_VoucherGrid or btnNext change chkIndividual.
    ''' </summary>
    Private Sub chkIndividualLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIndividual.CheckedChanged, chkLeft.CheckedChanged

        batReload_fcbFullName()
        sbrGetAddress_LoadpncMailAttention()

    End Sub

    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dteVoucherDate.ValueChanged, txtVoucherAddress.TextChanged, txtVoucherNote.TextChanged, _
    fcbSymbol.SelectedIndexChanged

        ' These fields only mark the data as changed. They do not take part in fxDataError, so
        ' they do not re-run sbrDataGuard.
        If bNotInitialize = True And bReset = False And bToTextSub = False Then bDataChanged = True

    End Sub

#End Region

#Region "Menu Command / Button"

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog was closed without a change.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
                ' Undoing a label resets the grid columns and translates the whole form again,
                ' instead of changing only the one affected control.
                If .rbReverse Then
                    grdVoucher.ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelp As New frmHelp
        With frmHelp

            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            ' Status is shown only for a stored voucher, so the user can see whether it is locked
            ' because it has been printed.
            If iVoucherID > 0 Then
                .pnlName.Text = grdVoucher.psVoucherNo
                With .pnlStatus1
                    If bVoucherPrint Then
                        .Text = clsEagle.譯句子("Printed")
                    Else
                        .Text = clsEagle.譯句子("Not yet Print")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Printed")
                End With
            End If

            .ShowDialog()
            .Dispose()

        End With

    End Sub

#End Region

#Region "Reload Combo / Grid"

    ''' <summary>
    ''' Rebuilds the company list. chkNameOnly chooses the display member, and chkDiscontinued
    ''' chooses whether discontinued companies are included. It always ends with SelectedValue 0, so
    ''' callers must choose the entry again afterwards.
    ''' </summary>
    Private Sub batReload_fcbVoucherTo()

        With fcbVoucherTo
            .DisplayField = FieldComboBox.eField.Company
            If chkNameOnly.Checked Then
                .DisplayMember = "CompanyName"
            Else
                .DisplayMember = "CompanyNameBranch"
            End If
            .ValueMember = "CompanyID"

            If chkDiscontinued.Checked Then
                .FindByDisconMasters = FieldComboBox.eBoolean.Yes
            Else
                .FindByDisconMasters = FieldComboBox.eBoolean.No
            End If

            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()

            .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' In individual mode, this loads the people of the selected company, including or leaving out
    ''' those who have left according to chkLeft, and enables the list. Otherwise it disables the
    ''' list and chkLeft. Either way it ends with SelectedValue 0.
    ''' </summary>
    Private Sub batReload_fcbFullName()

        With fcbFullName

            If chkIndividual.Checked Then
                .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                .DisplayMember = "FullName"
                .ValueMember = "PersonID"
                If chkLeft.Checked Then
                    .FindByDisconMasters = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDisconMasters = FieldComboBox.eBoolean.No
                End If

                .FindByMasterCompanyID = CInt(fcbVoucherTo.SelectedValue)

                .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                .LoadDataSet()

                .ViewByPersonID = 0
                .Enabled = True
                chkLeft.Enabled = True
            Else
                .ViewByPersonID = -2
                .Enabled = False
                chkLeft.Enabled = False
            End If

            .ViewOrPersonIDZero = True

            .SelectedValue = 0
        End With

    End Sub

#End Region

#Region " Button Function "

    ''' <summary>
    ''' Clears the controls for a new voucher on the same transaction. bReset keeps the change
    ''' handlers from marking these assignments as changes.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        bReset = True

        iVoucherID = 0
        sVoucherNo = ""
        sVoucherAttention = ""
        dteVoucherDate.Value = Today
        txtVoucherAddress.ResetText()
        txtVoucherNote.ResetText()
        numVoucherAmount.Text = Format(0, FORMAT_CURRENCY)
        ' When the form was opened for one transaction, the attention starts from the caller's
        ' person and text.
        If riTransactID > 0 Then
            With pncVoucherAttention
                .FindByPersonID = riVoucherPerID
                .LoadPersonName()
                .Text = rsVoucherAttention
            End With
        End If
        dcbTransactionDescription.ResetBox()
        ' This fires chkIndividualLeft_CheckedChanged, which reloads and disables the person list.
        chkIndividual.Checked = False
        batReload_fcbVoucherTo()

        bVoucherPrint = False
        bDataChanged = False
        ' bReset is cleared before sbrDataGuard, because the guard does nothing while bReset is
        ' True. With iVoucherID at 0, Add can only be enabled when riTransactID > 0.
        bReset = False

        sbrDataGuard()
        grdVoucher.Focus()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        With clsEagle
            iCountAdd = 0

            Do
                iCountAdd += 1
                ' Debit greater than credit means a payment voucher. Anything else, equal amounts
                ' included, uses the receipt series. For example, debit 500 and credit 0 draws the
                ' next payment voucher number.
                If grdVoucher.pmTransactDebit > grdVoucher.pmTransactCredit Then
                    sVoucherNo = .取下號碼(EagleClass.eTable.PAYMENTVOUCHER, ORGANIZATION_ID, _
                                            iPrefixPaymentVoucherLen, iDigitPaymentVoucherLen, sFirstPaymentVoucherNo)
                Else
                    sVoucherNo = .取下號碼(EagleClass.eTable.RECEIPT, ORGANIZATION_ID, _
                                            iPrefixReceiptLen, iDigitReceiptLen, sFirstReceiptNo)
                End If
                ' pbExist means the number was already taken, so the loop draws another number and
                ' tries again, up to 300 times.
                .增憑單(riTransactID, EMPLOYEE_ID, ORGANIZATION_ID, dteVoucherDate.Value.Date, sVoucherNo, _
                        CInt(fcbFullName.SelectedValue), pncVoucherAttention.Text, fcbVoucherTo.Text, _
                        txtVoucherAddress.Text, txtVoucherNote.Text, _
                    bIsReceipt, EagleClass.ePOP.NONE)
            Loop Until Not .pbExist Or iCountAdd = 300

            ' If every pass clashed this only shows a message. The pbSuccess check below still runs.
            If .pbExist Then
                ' This only tells the user; the pbSuccess check below still runs.
                MsgBox(.譯句子("Error when attempt to create Receipt / Payment Voucher No"))
            End If

            If .pbSuccess Then
                ' A description not yet in the list is added by reloading the distinct list from
                ' the database.
                If dcbTransactionDescription.Items.Contains(dcbTransactionDescription.Text) = False Then _
                    dcbTransactionDescription.LoadDistinctData()

                With grdVoucher
                    .LoadVoucher()
                    ' Reloads the grid so the new voucher appears. The row is chosen again by
                    ' passing 修超出為正整數 the previous RowIndex and RowCount - 1.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With

                sbrToText_VoucherGrid()

                bDataChanged = False
                sbrDataGuard()
                btnPrint.Focus()
            End If
        End With

    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click

        With clsEagle
            ' Updates the stored voucher in place. The number and the receipt or payment type are
            ' not passed, so they stay as they were.
            .改憑單(iVoucherID, EMPLOYEE_ID, dteVoucherDate.Value.Date, _
                    CInt(fcbFullName.SelectedValue), pncVoucherAttention.Text, fcbVoucherTo.Text, _
                    txtVoucherAddress.Text, txtVoucherNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                'Change the Grid
                With grdVoucher
                    .LoadVoucher()
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With

                sbrToText_VoucherGrid()

                bDataChanged = False
                btnPrint.Focus()
            End If
        End With

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        With clsEagle

            ' Asks for confirmation with the voucher number. Any answer other than OK leaves the
            ' voucher untouched.
            mbrOkCancel = MsgBox(.譯句子("Voucher No. '") & grdVoucher.psVoucherNo & .譯句子("' will be Deleted permanently!"), _
                                    MsgBoxStyle.OkCancel, .譯句子("Delete Voucher"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪憑單(iVoucherID, ORGANIZATION_ID, bIsReceipt, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    If dcbTransactionDescription.Items.Contains(dcbTransactionDescription.Text) = False Then _
                        dcbTransactionDescription.LoadDistinctData()

                    'Change the Grid
                    With grdVoucher
                        .LoadVoucher()
                        ' After a delete, the grid moves to its last row rather than back to the
                        ' deleted row's position.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With

                    sbrToText_VoucherGrid()

                    bDataChanged = False
                    sbrDataGuard()

                    sbrVariable()
                    btnNext.Focus()
                End If

            End If
        End With

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim frmVoucherSheet As New frmVoucherSheet
        With frmVoucherSheet

            .Icon = Icon
            .riVoucherID = iVoucherID
            .riTransactID = riTransactID
            .rsVoucherNo = sVoucherNo
            .riCurrencyID = CInt(fcbSymbol.SelectedValue)

            ' The type is decided again from the row's debit and credit. The radio buttons are
            ' then disabled so the print form cannot switch it.
            If grdVoucher.pmTransactDebit > grdVoucher.pmTransactCredit Then
                .Text = clsEagle.譯句子("Payment Voucher for ") + sVoucherNo
                .rsVoucherType = "Payment Voucher"
                .radPaymentVoucher.Checked = True
            Else
                .Text = clsEagle.譯句子("Receipt for ") + sVoucherNo
                .rsVoucherType = "Receipt"
                .radReceipt.Checked = True
            End If

            .radPaymentVoucher.Enabled = False
            .radReceipt.Enabled = False

            .ShowDialog()

        End With

        ' rbPrinted is read before Dispose. Reloading the grid brings in the printed flag, which
        ' then locks Correct, Delete and Print.
        If frmVoucherSheet.rbPrinted Then
            With grdVoucher
                .LoadVoucher()
                If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End With

            sbrToText_VoucherGrid()
            sbrDataGuard()
            btnNext.Focus()
        End If
        frmVoucherSheet.Dispose()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Fills the address and the attention list. When the first entry of the Voucher To list is
    ''' selected and a person is chosen, the person's mail address is used. Otherwise a non-blank
    ''' rtVoucherAddress is used, and failing that the company's mail address. The attention list is
    ''' then loaded for the chosen person.
    ''' </summary>
    Private Sub sbrGetAddress_LoadpncMailAttention()

        If fcbVoucherTo.SelectedIndex = 0 And CInt(fcbFullName.SelectedValue) > 0 Then
            txtVoucherAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.PERSON, CInt(fcbFullName.SelectedValue), EagleClass.eGetString.MAIL_ADDRESS)
        Else
            If rtVoucherAddress.Trim() <> "" Then
                txtVoucherAddress.Text = rtVoucherAddress
            Else
                txtVoucherAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.COMPANY, CInt(fcbVoucherTo.SelectedValue), EagleClass.eGetString.MAIL_ADDRESS)
            End If
        End If

        With pncVoucherAttention
            .FindByPersonID = CInt(fcbFullName.SelectedValue)
            .LoadPersonName()
            sVoucherAttention = .Text
        End With

    End Sub

#End Region

#Region " Other Procedure "

    ''' <summary>
    ''' Copies the current grid row into every control, inside bToTextSub so that no handler marks a
    ''' change. The row decides whether the values come from the stored voucher or, for a row with
    ''' no voucher, from the transaction and the caller's fields.
    ''' </summary>
    Private Sub sbrToText_VoucherGrid()

        bToTextSub = True

        With grdVoucher

            ' Loads the selected row into the grid's p-prefixed properties, which everything below
            ' reads.
            .TransferToVariable()

            If .piPersonID > 0 Then
                chkIndividual.Checked = True
            Else
                chkIndividual.Checked = False
            End If

            chkDiscontinued.Checked = .pbDisconCompany

            chkLeft.Checked = .pbDisconPerson

            ' Both reloads clear the selections. The company is chosen again below from
            ' piCompanyID, and the person from either the voucher or the transaction.
            batReload_fcbVoucherTo()
            batReload_fcbFullName()
            sbrGetAddress_LoadpncMailAttention()

            riTransactID = .piTransactID

            iVoucherID = .piVoucherID
            If iVoucherID > 0 Then
                bIsReceipt = .pbIsReceipt
                If bIsReceipt = False Then
                    .CaptionText = clsEagle.譯句子("Payment Voucher No : ") & .psVoucherNo
                Else
                    .CaptionText = clsEagle.譯句子("Receipt No : ") & .psVoucherNo
                End If
            Else
                ' With no stored voucher, the type follows the amounts. For example, debit 0 and
                ' credit 250 gives the Receipt caption and bIsReceipt True.
                If .pmTransactDebit > .pmTransactCredit Then
                    .CaptionText = clsEagle.譯句子("Payment Voucher No : ") & .psVoucherNo
                    bIsReceipt = False
                Else
                    .CaptionText = clsEagle.譯句子("Receipt No : ") & .psVoucherNo
                    bIsReceipt = True
                End If
            End If

            fcbSymbol.SelectedValue = .piCurrencyID

            sVoucherNo = .psVoucherNo

            fcbVoucherTo.SelectedValue = grdVoucher.piCompanyID

            If iVoucherID > 0 Then
                dteVoucherDate.Value = .pyVoucherDate

                With fcbVoucherTo
                    ' A stored voucher with no company shows its saved Voucher To name as free
                    ' text.
                    If grdVoucher.piCompanyID <= 0 Then .SelectedValue = -1 : .Text = grdVoucher.psVoucherTo
                End With

                If .piVoucherPerID > 0 Then
                    ' The person may have been chosen under a different company than this row's,
                    ' so the whole list is loaded, as for no company.
                    chkIndividual.Checked = True
                    ' The person may have been chosen under another Receive from than the row's company,
                    ' so the list is loaded as for no company (every person).
                    fcbFullName.FindByMasterCompanyID = 0 : fcbFullName.DisplayField = FieldComboBox.eField.PersonForAllOrganization : fcbFullName.LoadDataSet()
                Else
                    chkIndividual.Checked = False
                End If

                fcbFullName.SelectedValue = .piVoucherPerID

                With pncVoucherAttention
                    .FindByPersonID = CInt(fcbFullName.SelectedValue)
                    .LoadPersonName()
                    sVoucherAttention = grdVoucher.psVoucherAttention
                    .SelectedValue = -1  'Value from database, and truncated before save.
                    .Text = sVoucherAttention
                End With

                dcbTransactionDescription.Text = .psTransactDescription
            Else
                dteVoucherDate.Value = .pyTransactDate
                With fcbVoucherTo
                    If grdVoucher.piCompanyID <= 0 Then .SelectedValue = -1 : .Text = rsVoucherTo
                End With

                ' A called form takes the person from the caller. Otherwise it takes the
                ' transaction's person.
                If bCallForm Then
                    If riVoucherPerID > 0 Then
                        chkIndividual.Checked = True
                    Else
                        chkIndividual.Checked = False
                    End If

                    fcbFullName.SelectedValue = riVoucherPerID
                Else
                    If .piPersonID > 0 Then
                        chkIndividual.Checked = True
                    Else
                        chkIndividual.Checked = False
                    End If

                    fcbFullName.SelectedValue = .piPersonID

                End If

                With pncVoucherAttention
                    .FindByPersonID = CInt(fcbFullName.SelectedValue)
                    .LoadPersonName()

                    sVoucherAttention = rsVoucherAttention
                    .SelectedValue = -1
                    .Text = sVoucherAttention

                End With

                With dcbTransactionDescription
                    ' Clears the description box before putting in the transaction's description.
                    .ResetBox()
                    .Text = grdVoucher.psTransactDescription
                End With
            End If

            ' Shows debit plus credit. For example, debit 0 and credit 250 shows 250 in
            ' FORMAT_CURRENCY.
            numVoucherAmount.Text = Format(.pmTransactDebit + .pmTransactCredit, FORMAT_CURRENCY)
            ' Only a stored voucher overwrites the address. For a new one, the address chosen by
            ' sbrGetAddress_LoadpncMailAttention stays.
            If iVoucherID > 0 Then
                txtVoucherAddress.Text = .ptVoucherAddress
            End If

            txtVoucherNote.Text = .ptTransactVoucherNote

            bVoucherPrint = .pbVoucherPrint

            ' The label follows the same rule as the type: debit greater than credit shows Pay to,
            ' anything else shows Receive from.
            If .pmTransactDebit > .pmTransactCredit Then
                infVoucherTo.Text = clsEagle.譯句子("Pay to")
            Else
                infVoucherTo.Text = clsEagle.譯句子("Receive from")
            End If

        End With

        ' Both flags are cleared at the end, so the copy itself never leaves the form marked as
        ' changed.
        bDataChanged = False
        bToTextSub = False

    End Sub

    ''' <summary>
    ''' Returns True when there is neither a Voucher To nor an attention, when the description is
    ''' blank, or when the amount is invalid. For example, a blank Voucher To with attention
    ''' Finance, description Rent and a valid amount returns False.
    ''' </summary>
    Private Function fxDataError() As Boolean

        If ((Trim(fcbVoucherTo.Text) = "") And (Trim(pncVoucherAttention.Text) = "")) Or
            Trim(dcbTransactionDescription.Text) = "" Or numVoucherAmount.IsError Then _
            Return True Else Return False

    End Function


    ''' <summary>
    ''' Decides which buttons are enabled. Delete of an unprinted stored voucher stays enabled even
    ''' while the inputs are invalid.
    ''' </summary>
    Private Sub sbrDataGuard()

        If bToTextSub = False And bReset = False And bNotInitialize = True Then 'Note the bNotInitialize MUST BE ALWAYS STAY AT LAST

            If fxDataError() Then
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                ' An invalid stored voucher can still be deleted if it has not been printed, but
                ' it cannot be corrected or printed.
                If iVoucherID > 0 And bVoucherPrint = False Then
                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If
                btnPrint.Enabled = False
            Else
                ' A valid stored voucher cannot be added again. It can be corrected, deleted and
                ' printed only while it is unprinted.
                If iVoucherID > 0 Then
                    btnAdd.Enabled = False
                    If bVoucherPrint = True Then
                        btnCorrect.Enabled = False
                        btnDelete.Enabled = False
                        btnPrint.Enabled = False
                    Else
                        btnCorrect.Enabled = True
                        btnDelete.Enabled = True
                        btnPrint.Enabled = True
                    End If
                Else
                    ' A new voucher can be added only for a real transaction, riTransactID > 0.
                    If riTransactID > 0 Then btnAdd.Enabled = True Else btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                    btnPrint.Enabled = False
                End If
            End If

        End If

    End Sub

#End Region
End Class
