''' <summary>
''' A form for choosing a delivery order whose print flag is set and clearing that flag so the order
''' can be printed again. On load it passes the MDI parent's connection settings to the helper
''' objects and loads both combos, filtered by organization, print flag and the data period's dates.
''' It can also set tooltips and reads the delivery-number lengths. Choosing a customer narrows the
''' delivery list, and typing a full-length number finds the order directly. Each change path ends
''' with sbrDataGuard, which sets the button state, and sbrVariable, which shows the selected IDs in
''' the caption only when DESIGN is set.
''' </summary>
Public Class frmReprintDeliveryOrder
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    Dim MDI As New mdiBusinessSuite2
    Dim iLastDeliveryInstID As Integer
    Dim bNotInitialize As Boolean
    Dim mbrOkCancel As MsgBoxResult
    Dim ctlForm, ctlContainer As Control

    Dim sFirstDeliveryNo As String
    Dim iPrefixLen, iDigitLen, iDeliveryNoLen As Integer

    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "DelInstID:" & CStr(Me.fcbDeliveryNo.SelectedValue) &
            "  CusID:" & CInt(Me.fcbCustomerWithDelivery.SelectedValue) &
            "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Both combos need their filters set before LoadDataSet is called, or the filters would not
    ''' apply to the loaded rows. The delivery list covers only the dates between the start and end
    ''' of the current data period.
    ''' </summary>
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
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        With Me.fcbCustomerWithDelivery
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .LoadDataSet()
        End With
        With Me.fcbDeliveryNo
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Each control gets a tooltip built from its help text. The method descends only into controls
    ''' whose type is in clsMDI.ContainerType, so controls nested in any other kind of control get
    ''' no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' If no numbering record is read, the first number falls back to "D" plus the two-digit
    ''' organization ID plus "000001", for example organization 5 gives "D05000001". The full length
    ''' is prefix + 2 + digits, for example 1 + 2 + 6 = 9, and the KeyUp handler compares typed text
    ''' against it.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Delivery No", mdiBusinessSuite2.ORGANIZATION_ID)
            If Not .pbDataRead Then
                sFirstDeliveryNo = "D" & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "000001"
            Else
                sFirstDeliveryNo = .psFirstNo
            End If
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            iDeliveryNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub

    ''' <summary>
    ''' sbrApplyConfig must run before anything that reads the combos, and sbrApplyInitialize must
    ''' run before the first KeyUp. A ViewByCustomerID of -1 is the value the customer handler uses
    ''' when no customer is chosen.
    ''' </summary>
    Private Sub frmResetDeliveryOrderLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        Call sbrApplyInitialize()
        Me.fcbDeliveryNo.ViewByCustomerID = -1
        bNotInitialize = True
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    ''' <summary>
    ''' Removes this form's name from the MDI parent's shared list of open forms.
    ''' </summary>
    Private Sub frmReprintDeliveryOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name.ToString)
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithDelivery.SelectedIndexChanged
        ' NotLoadDataSet keeps this handler from reacting to index changes raised while the combo
        ' is loading. A customer value of 0 maps to the -1 view. The delivery selection is reset
        ' to 0, so the reprint button turns off until an order is picked.
        If IsNumeric(Me.fcbCustomerWithDelivery.SelectedValue) And Me.fcbCustomerWithDelivery.NotLoadDataSet Then
            If CInt(Me.fcbCustomerWithDelivery.SelectedValue) = 0 Then
                Me.fcbDeliveryNo.ViewByCustomerID = -1
            Else
                Me.fcbDeliveryNo.ViewByCustomerID = CInt(Me.fcbCustomerWithDelivery.SelectedValue)
            End If
            Me.fcbDeliveryNo.SelectedValue = 0
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbDeliveryNo.SelectedIndexChanged
        If IsNumeric(Me.fcbDeliveryNo.SelectedValue) And Me.fcbDeliveryNo.NotLoadDataSet Then
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbDeliveryNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbDeliveryNo.KeyUp
        ' Only runs once the trimmed text reaches the configured length, for example 9 characters.
        ' Shorter input does nothing.
        If Trim(Me.fcbDeliveryNo.Text).Length = iDeliveryNoLen Then
            iLastDeliveryInstID = clsEagle.取證(EagleClass.eTable.DELIVERYORDERINSTRUCTION, Me.fcbDeliveryNo.Text, "", 0, 0, 0, 0, #1/1/2000#)
            Call clsEagle.讀產品交貨指示(iLastDeliveryInstID)
            If Not clsEagle.pbDeliveryInstPrint Then
                Me.fcbDeliveryNo.SelectedValue = 0
            End If
            ' The customer is set to 0 and then to the order's customer. This forces the customer
            ' handler to run even when the same customer was already selected, which refilters and
            ' clears the delivery list before the order ID is selected.
            Me.fcbCustomerWithDelivery.SelectedValue = 0
            Me.fcbCustomerWithDelivery.SelectedValue = clsEagle.piCustomerID
            Me.fcbDeliveryNo.SelectedValue = iLastDeliveryInstID
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog closed without a new label. Translate is
            ' assigned again so clsEagle picks up the updated translation dataset.
            If (.rsNewText <> "") Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            ' The help title and note are looked up with the form name as both keys.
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
        mbrOkCancel = MsgBox(clsEagle.譯句子("DO # '") & Me.fcbDeliveryNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Delivery Order"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            With Me.fcbDeliveryNo
                ' Clears the print flag for the selected order with ePOP.ALL. The list is then
                ' reloaded, still filtered by a set print flag, so the order drops out of it. The
                ' current customer view is applied again afterwards, with 0 mapped to -1 as in the
                ' customer handler.
                Call clsEagle.更產品交貨指示_已列印(CInt(.SelectedValue), False, EagleClass.ePOP.ALL)
                .DisplayField = FieldComboBox.eField.DeliveryNo
                .LoadDataSet()
                If CInt(Me.fcbCustomerWithDelivery.SelectedValue) = 0 Then
                    .ViewByCustomerID = -1
                Else
                    .ViewByCustomerID = CInt(Me.fcbCustomerWithDelivery.SelectedValue)
                End If
            End With
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
        ' The button is enabled only for a positive instruction ID. Both 0 and -1 leave it
        ' disabled.
        If CInt(Me.fcbDeliveryNo.SelectedValue) > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If
    End Sub

End Class
