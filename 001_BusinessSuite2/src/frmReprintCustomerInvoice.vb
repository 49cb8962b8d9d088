Imports RalleTro

Public Class frmReprintCustomerInvoice

#Region " @ Windows Form Designer generated variables:  Component & Control "

#Region " @@ Windows Form Designer generated variables:  Database Connection "
#End Region

#Region " @@ Windows Form Designer generated variables:  CrystalReport Connection "
#End Region


#End Region

#Region " @ Instance Variable: Configuration "

#Region " @@ Instance Variable: Data Type & Service Connection"

#Region " @@@ Instance Variable: Data Type "

    'Declare Data Type Class : Form Type
    Private clsEagle As New EagleClass 'Database
    Private clsNebula As New NebulaClassLibrary.NebulaClass          'Vivid Class
    Private clsMDI As New clsMDIClass      'MDI Cliss

#End Region

#Region " @@@ Instance Variable: Service Connection "
#End Region

#End Region

#Region " @@ Instance Variable: User Interface "



#End Region


#Region " @@ Instance Variable: Program State "

    Private iLastInvoiceInstID As Integer 'store last create invoice id


    'MsgBox Cancel
    Private bNotInitialize As Boolean, mbrOkCancel As MsgBoxResult

    'Screeing
    Private ctlForm, ctlContainer As Control

    'Check is invoice was last number
    Private sFirstInvoiceNo As String 'store what is the first number 
    Private iPrefixLen As Integer 'store Last number prefix length
    Private iDigitLen As Integer 'store Last number digit part length
    Private iInvoiceNoLen As Integer 'store Last number total length
    
#End Region

#End Region

#Region " @ Property "
#End Region

#Region " @ Instance Method: Private & Mine "

Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
        ' In design mode the title shows the selected invoice, customer and organization IDs.
        If MDI.DESIGN = True Then
            Me.Text = "InvInstID:" & fcbInvoiceNo.SelectedValue & "  SupID:" & CInt(fcbCustomerWithInvoice.SelectedValue) & "   Org:" & MDI.ORGANIZATION_ID
        End If
    End Sub
    Private Sub sbrApplyConfig()
        'Give configureation value to Financial Function
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD

            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY

            .Translate = MDI.TRANSLATE_DATASET
        End With

        'Give configureation value to Financial Function
        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD

            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

        'Load DataSet
        With fcbCustomerWithInvoice
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            ' Only printed invoices can be unlocked, so both lists are limited to printed records.
            .FindByPrint = FieldComboBox.eBoolean.YES
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .LoadDataSet()
        End With
        With fcbInvoiceNo
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.YES
            ' Invoice numbers are further limited to the start and end dates of the current data
            ' period.
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
        End With

    End Sub

    Private Sub sbrControlSetting()
        'Loop each control on the form
        For Each ctlForm In Me.Controls
            'Scan control label-able control on the form
            sbrScanControl(ctlForm)
        Next
    End Sub

#Region " @ Instance Method: ToolTip Setting "
    'The structure of this sub-routine  base on sbrControlSetting.
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            'Find sentence in table
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            'Try to find the all child-container. This step catch all container & sub contianer
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then 'return -1 if not found
                'Loop all child-contianer
                For Each ctlContainer In .Controls
                    'Use recrusion to  Scan control label-able control on sub container
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub
#End Region

    Private Sub sbrApplyInitialize()
        Dim clsFinancial As EagleClass
        ' clsFinancial refers to the same object as clsEagle, so setting it to Nothing below only
        ' drops the local reference.
        clsFinancial = clsEagle

        'To read First Number of Running number in Last Customer Invoice Number
        clsFinancial.讀自動號碼("Invoice No", Me.MDI.ORGANIZATION_ID)
        ' When pbDataRead is False, a default first number is built from the organization ID, e.g.
        ' organization 5 gives "I05000001". Otherwise the stored first number is used.
        If clsFinancial.pbDataRead = False Then
            sFirstInvoiceNo = "I" & Me.MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "000001"
        Else
            sFirstInvoiceNo = clsFinancial.psFirstNo
        End If

        iPrefixLen = clsFinancial.piPrefixLength
        iDigitLen = clsFinancial.piDigitLength
        ' Total length is prefix + 2 + digits; the 2 matches the two-digit organization part of
        ' the default number. With prefix 1 and 6 digits, a number such as "I05000001" is 9
        ' characters.
        iInvoiceNoLen = clsFinancial.piPrefixLength + 2 + clsFinancial.piDigitLength

        clsFinancial = Nothing
    End Sub

#End Region

#Region " @ Event Method "

#Region " @@ Constructor: Windows Form Designer generated code "
#End Region

#Region " @@ Form Base "

    ''' <summary>
    ''' sbrApplyConfig must run first: it gives clsEagle and clsMDI their connection settings, which
    ''' the tooltip, translation and initialize steps need.
    ''' </summary>
    Private Sub frmResetInvoiceOrderLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '對象:Form
        '事件:Page_Load
        '方法:I

        '設定參考系統變數，必須在系統開始時與滑鼠指著元件所顯示幫助前執行一次
        Call sbrApplyConfig()

        '假如show_ToolTip == True,執行滑鼠指著元件功能，讀出元件資料
        If MDI.SHOW_TOOL_TIP = True Then
            Call sbrControlSetting()
        End If

        'Apply bilingual for Form for all controls
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        'Form Initialize
        sbrApplyInitialize()

        fcbInvoiceNo.ViewByCustomerID = -1 'show all invoice (unpicked or picked)
        bNotInitialize = True
        Call sbrDataGuard()

        sbrVariable()
    End Sub

    Private Sub frmReprintCustomerInvoice_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the open-forms list.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

#End Region

#Region " @@ FormContextMenu "

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            'Control the public variable of change label from so the change result only filter to display of this form
            .rfrmScannedForm = Me

            'Change Label and filter display only this form and show down the form of change label with Me as parent for easy filtering display change label result 
            .ShowDialog()

            'Check if new text =""
            If .rsNewText = "" Then
                'Don't update all form if new text is blank
            Else
                'Translate- Update current form base on public variable of change label from of call 'frmChangeLabel'
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                'Translate- Update all other forms all control
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
        End With
        frmChangeLabel.Dispose()

    End Sub
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            'Get Data
            clsEagle.讀幫助(Me.Name, Me.Name)

            'Put data into form
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()
        End With
        frmHelp.Dispose()


    End Sub

#End Region

#Region " @@ Command Button "

    Private Sub btnAllowRePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowRePrint.Click
        'Ask again for yes or no
        mbrOkCancel = MsgBox(clsEagle.譯句子("Invoice # '") & fcbInvoiceNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OKCancel, clsEagle.譯句子("Reprint Customer Invoice"))

        If mbrOkCancel = MsgBoxResult.Ok Then
            With fcbInvoiceNo
                ' Clears the printed flag. The list is then reloaded because it holds only printed
                ' invoices, and the customer filter is reapplied afterwards.
                clsEagle.更客戶發票指示_已列印(.SelectedValue, False, EagleClass.ePOP.ALL)

                .DisplayField = FieldComboBox.eField.InvoiceNo
                .LoadDataSet()
                If fcbCustomerWithInvoice.SelectedValue = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomerWithInvoice.SelectedValue
            End With
            Call sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region


#Region " @@ Customer with Supplier "

#Region " @@@ Action method "

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithInvoice.SelectedIndexChanged
        ' Ignores selection events while the combo is loading its data set or holds no numeric
        ' value.
        If IsNumeric(fcbCustomerWithInvoice.SelectedValue) And fcbCustomerWithInvoice.NotLoadDataSet Then
            'Change current Filter value for this form of this controll is based, easy for user
            If fcbCustomerWithInvoice.SelectedValue = 0 Then
                ' 0 means no customer is picked; -1 lifts the customer filter.
                fcbInvoiceNo.ViewByCustomerID = -1 'show all invoice (unpicked or picked)
            Else
                fcbInvoiceNo.ViewByCustomerID = fcbCustomerWithInvoice.SelectedValue
            End If
            fcbInvoiceNo.SelectedValue = 0
            Call sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region


#End Region

#Region " @@ Text Box: Invoice No "
    Private Sub fcbInvoiceNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbInvoiceNo.SelectedIndexChanged
        If IsNumeric(fcbInvoiceNo.SelectedValue) And fcbInvoiceNo.NotLoadDataSet Then
            Call sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbInvoiceNo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbInvoiceNo.KeyUp
        ' The lookup runs only once the trimmed text is exactly one full invoice number long, so
        ' partial typing never hits the database.
        If Trim(fcbInvoiceNo.Text).Length = iInvoiceNoLen Then

            ' Resolves the typed invoice number to its instruction ID. The remaining arguments are
            ' not used for this lookup.
            iLastInvoiceInstID = clsEagle.取證(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, fcbInvoiceNo.Text, "", 0, 0, 0, 0, #1/1/2000#)

            clsEagle.讀客戶發票指示(iLastInvoiceInstID)

            ' A typed number for an invoice that has not been printed is not kept as the
            ' selection.
            If clsEagle.pbInvoiceInstPrint = False Then
                'reject if the invoice instruction doesn't print
                fcbInvoiceNo.SelectedValue = 0
            End If

            'update supplier
            fcbCustomerWithInvoice.SelectedValue = 0 'Will carry out Supplier-Top-Transation2-Less 2 second for table update
            ' The customer handler resets fcbInvoiceNo to 0 and refilters it by customer, so the
            ' invoice selection has to be restored after this assignment. Passing through 0 first
            ' makes the value actually change even when the same customer is already selected.
            fcbCustomerWithInvoice.SelectedValue = clsEagle.piCustomerID

            'update last customer invoice number
            fcbInvoiceNo.SelectedValue = iLastInvoiceInstID

            Call sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region

#End Region

#Region " @ Callable Method "

#Region " @@ DataGuard "
    ''' <summary>
    ''' The button is enabled only when a positive invoice ID is selected; 0 or less means nothing
    ''' is picked.
    ''' </summary>
    Private Sub sbrDataGuard()
        'Data Guard
        If fcbInvoiceNo.SelectedValue > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If
    End Sub
#End Region

#Region " @@ ToolBox "
#End Region

#End Region

End Class
