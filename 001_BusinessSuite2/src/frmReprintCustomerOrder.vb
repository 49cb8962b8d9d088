Imports RalleTro

''' <summary>
''' Form that lets a user choose a customer and one of that customer's orders, then, after
''' confirmation, passes the order to a call with False and reloads the order list. The reprint
''' button is enabled only while an order is selected.
''' </summary>
Public Class frmReprintCustomerOrder
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private iLastOrderInstID As Integer

    Private ctlForm As Control
    Private ctlContainer As Control
    Private bNotInitialize As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private sFirstOrderNo As String
    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
        ' Runs only when the DESIGN flag is set. It puts the selected order id, customer id and
        ' organization into the caption so the current state can be seen while working on the
        ' form.
        If mdiBusinessSuite2.DESIGN Then Me.Text = "OrderInstID:" & CStr(fcbOrderNo.SelectedValue) & "  CusID:" & CInt(fcbCustomerWithOrder.SelectedValue) & "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
    End Sub

    ''' <summary>
    ''' Must run before any selection handling. The helper objects get their connection settings
    ''' here, and each combo gets its filters before LoadDataSet, so the lists load already limited
    ''' to the organization and the print flag.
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

        With fcbCustomerWithOrder
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .LoadDataSet()
        End With

        With fcbOrderNo
            .DisplayField = FieldComboBox.eField.OrderNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            ' The order list is also limited to the current data period, using its start and end
            ' dates from clsNebula.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.OrderNo
            .LoadDataSet()
        End With

    End Sub

#Region " Setting all control tooltip "
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recursive. Each control gets a tooltip from the help text stored under this form's name and
    ''' the control's name. The scan goes down only into controls whose type is listed in
    ''' clsMDI.ContainerType, so children of any other control type get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then ' Is Container
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Config and combo loading come first, so tooltips and translation act on controls that are
    ''' already filled.
    ''' </summary>
    Private Sub frmResetOrderOrderLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        bNotInitialize = True
        ' With -1 no order is listed until a customer is picked. Since nothing is selected,
        ' sbrDataGuard then leaves the reprint button disabled.
        fcbOrderNo.ViewByCustomerID = -1
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub frmReprintCustomerOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Takes the form out of the application's list of open forms by name.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOrder.SelectedIndexChanged
        ' Ignores events raised while a combo is loading its data or while SelectedValue is not
        ' yet numeric. The order handler below uses the same guard.
        If IsNumeric(fcbCustomerWithOrder.SelectedValue) And fcbCustomerWithOrder.NotLoadDataSet Then
            ' Customer 0 maps to the same -1 filter used at load. Any other id, for example 57,
            ' lists only that customer's orders.
            If CInt(fcbCustomerWithOrder.SelectedValue) = 0 Then
                fcbOrderNo.ViewByCustomerID = -1
            Else
                fcbOrderNo.ViewByCustomerID = CInt(fcbCustomerWithOrder.SelectedValue)
            End If
            ' Clears the order choice whenever the customer changes, so the button turns off until
            ' a new order is picked.
            fcbOrderNo.SelectedValue = 0

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbOrderNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOrderNo.SelectedIndexChanged
        If IsNumeric(fcbOrderNo.SelectedValue) And fcbOrderNo.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim cfrmChangeLabel As New frmChangeLabel
        With cfrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty new text means the dialog made no change. Otherwise the label change is
            ' applied and clsEagle is pointed at the translation dataset again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If

            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim cfrmHelpTip As New frmHelp
        With cfrmHelpTip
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
        ' The message is built from three translated fragments placed around the order number as
        ' it is shown in the combo.
        mbrOkCancel = MsgBox(clsEagle.譯句子("Order # '") & Me.fcbOrderNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Customer Order"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            With fcbOrderNo
                ' The button is enabled only while the selected value is above 0, so this call
                ' always gets a real order id.
                clsEagle.更客戶訂單指示_已列印(CInt(.SelectedValue), False, EagleClass.ePOP.ALL)

                .DisplayField = FieldComboBox.eField.OrderNo
                ' Reloads the list so it reflects the order's changed flag.
                .LoadDataSet()
                ' The customer filter is set again after the reload, so the list stays limited to
                ' the chosen customer, or shows none when no customer is chosen, as at load.
                If IsNumeric(fcbCustomerWithOrder.SelectedValue) AndAlso CInt(fcbCustomerWithOrder.SelectedValue) <> 0 Then
                    .ViewByCustomerID = CInt(fcbCustomerWithOrder.SelectedValue)
                Else
                    .ViewByCustomerID = -1
                End If
            End With
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
        ' CInt of a cleared selection gives 0, so the button is disabled. For example, after a
        ' customer change the order is reset to 0, and the button turns off.
        If CInt(fcbOrderNo.SelectedValue) > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If
    End Sub

End Class
