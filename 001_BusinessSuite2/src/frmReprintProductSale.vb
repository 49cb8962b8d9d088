' Lets the user pick a sale, optionally narrowed to one customer, and clear its printed flag so it
' can be printed again. Load wires the shared configuration into the helper classes, fills both
' combo boxes for the current organization and data period, translates the form, and works out the
' expected sale-number length. The selection handlers, the sale-number KeyUp lookup and the
' reprint button all feed the sale combo's customer filter and end with sbrDataGuard and
' sbrVariable, which refresh the button state and the design-mode caption.
Imports NebulaClassLibrary

Public Class frmReprintProductSale

#Region " Class constructor "

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
#End Region

#Region " Variable Declare "
    Private iLastSaleInstID As Integer
    Private bNotInitialize As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private ctlForm As Control
    Private ctlContainer As Control
    Private sFirstSaleNo As String
    Private iPrefixLen As Integer
    Private iDigitLen As Integer
    Private iSaleNoLen As Integer
    Private MDI As New mdiBusinessSuite2
#End Region

#Region " Subroutine "

    Private Sub sbrVariable()
        ' Only in design mode does the caption show the selected sale instruction ID, customer ID
        ' and organization for debugging.
        If MDI.DESIGN Then

            Me.Text = "SalInstID:" & CStr(fcbSaleNo.SelectedValue) & _
                      "  CusID:" & CInt(fcbCustomerWithSale.SelectedValue) & _
                      "   Org:" & MDI.ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Must run before either combo's LoadDataSet, because the connection settings and organization
    ''' filter are copied from the MDI form here.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

        With fcbCustomerWithSale
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .LoadDataSet()
        End With

        With fcbSaleNo
            .DisplayField = FieldComboBox.eField.SaleNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            ' The sale list is limited to the start and end dates that clsNebula derives from the
            ' current data period.
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()
        End With
    End Sub


    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls

            Call sbrScanControl(ctlForm)

        Next
    End Sub
    ''' <summary>
    ''' Sets a tooltip from the help text for each control and recurses into any control whose type
    ''' appears in clsMDI.ContainerType, so nested controls get tooltips too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If

        End With

    End Sub

    ''' <summary>
    ''' When no auto-number record is read, the fallback first number is "S", a two-digit
    ''' zero-padded organization ID and "000001", e.g. organization 3 gives "S03000001".
    ''' </summary>
    Private Sub sbrApplyInitialize()

        With clsEagle
            .讀自動號碼("Sale No", MDI.ORGANIZATION_ID)
            If .pbDataRead Then
                sFirstSaleNo = .psFirstNo
            Else
                sFirstSaleNo = "S" & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "000001"
            End If

            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            ' The 2 matches the two-digit organization part, so prefix length 1 and digit length 6
            ' give 9, the length of "S03000001"; fcbSaleNo_KeyUp compares typed text against this
            ' value.
            iSaleNoLen = .piPrefixLength + 2 + .piDigitLength

        End With

    End Sub
#End Region

#Region " MDI Menu Tool Handle Subroutine "

#End Region

#Region " Form Event Handle "

    Private Sub frmResetSaleOrderLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-----Apply Eagle configuration.
        Call sbrApplyConfig()

        '-----Apply Control Setting if the Showtooltip were ticked.
        If MDI.SHOW_TOOL_TIP Then Call sbrControlSetting()

        '-----Translate the whole Form into Engloid language...
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        Call sbrApplyInitialize()

        ' The load sets the sale filter to -2, as the reprint button does when no customer is
        ' chosen, while choosing customer 0 in the customer combo sets -1 instead.
        fcbSaleNo.ViewByCustomerID = -2
        bNotInitialize = True

        Call sbrDataGuard()
        Call sbrVariable()


    End Sub

    Private Sub frmReprintProductSale_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Drops this form's name from the MDI list of open forms when it closes.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub
#End Region

#Region " Control Event "

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithSale.SelectedIndexChanged

        ' Both conditions are always evaluated because And does not short-circuit; the filter
        ' changes only when the value is numeric and NotLoadDataSet is true.
        If IsNumeric(fcbCustomerWithSale.SelectedValue) And fcbCustomerWithSale.NotLoadDataSet Then

            If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then
                fcbSaleNo.ViewByCustomerID = -1
            Else
                fcbSaleNo.ViewByCustomerID = CInt(fcbCustomerWithSale.SelectedValue)
            End If

            Call sbrDataGuard()
            Call sbrVariable()

        End If

    End Sub

    Private Sub fcbSaleNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSaleNo.SelectedIndexChanged

        If IsNumeric(fcbSaleNo.SelectedValue) And fcbSaleNo.NotLoadDataSet Then

            Call sbrDataGuard()
            Call sbrVariable()

        End If


    End Sub

    Private Sub fcbSaleNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbSaleNo.KeyUp

        ' The lookup runs only once the trimmed text reaches the full sale-number length, so
        ' partial typing does not query the database.
        If Trim(fcbSaleNo.Text).Length = iSaleNoLen Then
            iLastSaleInstID = clsEagle.取證(EagleClass.eTable.PRODUCTSALEINSTRUCTION, fcbSaleNo.Text, "", 0, 0, 0, 0, #1/1/2000#)
            clsEagle.讀產品銷售指示(iLastSaleInstID)
            If Not clsEagle.pbSaleInstPrint Then fcbSaleNo.SelectedValue = 0

            ' Setting 0 first makes the following assignment a real change even when this customer
            ' was already selected, so the customer handler resets the sale filter before the sale
            ' itself is selected below.
            fcbCustomerWithSale.SelectedValue = 0
            fcbCustomerWithSale.SelectedValue = clsEagle.piCustomerID
            fcbSaleNo.SelectedValue = iLastSaleInstID
            Call sbrDataGuard()
            Call sbrVariable()
        End If


    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmLocal As New frmChangeLabel

        With frmLocal
            .rfrmScannedForm = Me

            Call .ShowDialog()

            ' An empty new text means nothing was changed, so no translation is applied.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                ' Passes the MDI translation dataset to clsEagle again after the relabel.
                clsEagle.Translate = MDI.TRANSLATE_DATASET


            End If

            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmLocal As New frmHelp

        With frmLocal
            ' The form name is passed as both help keys, so the help text describes the whole form
            ' rather than one control.
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            With .lstStatus.Items
            End With

            Call .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region

#Region " Button Control "
    Private Sub btnAllowRePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowRePrint.Click

        mbrOkCancel = MsgBox(clsEagle.譯句子("Sale # '") + fcbSaleNo.Text + clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Product Sale"))

        If mbrOkCancel = MsgBoxResult.Ok Then

            With fcbSaleNo
                ' Passing False clears the printed flag for the selected sale instruction, after
                ' which the list is reloaded and the customer filter reapplied, with -2 when no
                ' customer is chosen.
                Call clsEagle.更產品銷售指示_已列印(CInt(.SelectedValue), False, EagleClass.ePOP.ALL)

                .DisplayField = FieldComboBox.eField.SaleNo
                .LoadDataSet()
                If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then
                    .ViewByCustomerID = -2
                Else
                    .ViewByCustomerID = CInt(fcbCustomerWithSale.SelectedValue)
                End If
            End With
            Call sbrDataGuard()
            Call sbrVariable()

        End If

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

#End Region

#Region " Class Function Call "

    Private Sub sbrDataGuard()
        ' CInt of an empty selection is 0, so the reprint button stays disabled until a sale with
        ' a positive ID is selected.
        If CInt(fcbSaleNo.SelectedValue) > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If

    End Sub

#End Region

End Class
