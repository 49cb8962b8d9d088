' Builds customer invoices from delivered goods. The user picks a customer, then either opens an
' existing invoice instruction or creates one with btnNew, and then moves delivery lines into it,
' one line at a time or by whole delivery or order number; each change is written through
' clsEagle, which then recomputes the invoice total and the deposit total. Load fills the combos
' and both grids before it sets bNotInitialize, so handlers ignore events raised during setup. The
' flags bToTextSub, bReset and bReadInstruction mark stretches where the code itself writes
' controls, and change handlers skip while any is set. Nearly every action ends with the same
' steps: reload the grids, run sbrToText_* to copy the current rows into controls and ids, then
' run sbrDataGuard to enable buttons and sbrVariable to update the title.
Option Strict Off

Imports NebulaClassLibrary

Public Class frmCustomerInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data-access helper shared by every method here. Calls that read a record leave their results
    ''' in its p* properties (psInvoiceTo, piPaymentID and so on), so the form reads those
    ''' properties right after the call. Write calls report through pbSuccess, and through pbExist
    ''' when the number already exists.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Supplies help tips, container types and form translation; it gets its own connection
    ''' settings in sbrApplyOption.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Days added to the invoice date to give the collection date. It is refreshed from the p*
    ''' result of 讀付款 at Load and on each payment mode change, and batReset sets it to 0.
    ''' </summary>
    Private iPaymentTerm As Integer
    ''' <summary>
    ''' Currency id of the selected customer, 0 when no customer is selected. It is passed to the
    ''' deposit total calculation, so it must match the current customer before numTotalDeposit is
    ''' computed.
    ''' </summary>
    Private iCustomerCurID As Integer
    ''' <summary>
    ''' Delivery line id copied from the grid row last shown by sbrToText_*. A value above 0 enables
    ''' btnAdd, and btnAdd adds this line to the invoice.
    ''' </summary>
    Private iDeliveryID As Integer
    ''' <summary>
    ''' Delivery instruction id of the current row. The add and delete buttons pass it to
    ''' 驗產品交貨指示_已發票 after a change.
    ''' </summary>
    Private iDeliveryInstID As Integer
    ''' <summary>
    ''' Invoice item id of the current item row. sbrToText_DeliveryOrderGrid sets it to 0, so a
    ''' value above 0 means an already invoiced item is selected; that enables btnDelete instead of
    ''' btnAdd.
    ''' </summary>
    Private iInvoiceID As Integer
    ''' <summary>
    ''' Attempt counter for the number-allocation loop in btnNew, which stops after 300 tries.
    ''' </summary>
    Private iCountAdd As Integer
    Private sInvoiceNo As String
    Private sInvoiceAttention As String
    Private mSurcharge As Decimal
    ''' <summary>
    ''' True once the current invoice has been printed. While it is set, sbrDataGuard locks the
    ''' header and item controls, and the closing and Next checks stop warning about an unprinted
    ''' invoice.
    ''' </summary>
    Private bInvoiceInstPrint As Boolean
    ''' <summary>
    ''' Shared result holder for the four fx*In_grd* membership functions.
    ''' </summary>
    Private bContainInDataSet As Boolean
    ''' <summary>
    ''' Organisation option read at Load. When True, the payment mode is copied from the delivery
    ''' row, and once an invoice is open the delivery grid lists only deliveries with that invoice's
    ''' payment mode.
    ''' </summary>
    Private bLockPayment As Boolean
    ''' <summary>
    ''' Prefix and digit lengths of the "Invoice No" auto-number setting; both are passed to 取下號碼
    ''' when a new number is requested.
    ''' </summary>
    Private iPrefixLen As Integer
    Private iDigitLen As Integer
    ''' <summary>
    ''' Full invoice number length: the prefix, plus 2, plus the digits. For example, a 3-character
    ''' prefix with 5 digits gives 10.
    ''' </summary>
    Private iInvoiceNoLen As Integer
    ''' <summary>
    ''' Starting number from the auto-number setting, passed to 取下號碼 in btnNew.
    ''' </summary>
    Private sFirstInvoiceNo As String

    ''' <summary>
    ''' False until Load has finished its first grid reload. Every handler checks it, so events
    ''' raised while controls are configured and filled do nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Tested before dependent selections are cleared. While it is False, a customer change or a
    ''' collection-done toggle resets the delivery, order, invoice and attention combos to 0.
    ''' </summary>
    Private bKeyUpEvent As Boolean
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged handler so that the MouseUp that follows does not refresh
    ''' a second time. MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True only inside batReset, so that the date, payment and text handlers fired by its resets
    ''' neither recompute dates nor mark the invoice as changed.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while sbrToText_* copies grid values into controls. Handlers and sbrDataGuard skip
    ''' while it is set, which stops their writes from feeding back into reloads.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Guards between the delivery number and order number handlers. Each handler clears the other
    ''' combo, and its own flag makes the other handler ignore the event this raises, so neither
    ''' clears the first selection in turn.
    ''' </summary>
    Private bDeliveryNoSelect As Boolean
    Private bOrderNoSelect As Boolean
    ''' <summary>
    ''' Header fields edited since the last load or save. Closing asks before it discards them.
    ''' </summary>
    Private bInstructionChanged As Boolean
    ''' <summary>
    ''' Item note edited. Only txtInvoiceNote_TextChanged sets it, and only while an invoice is
    ''' selected.
    ''' </summary>
    Private bItemChanged As Boolean
    ''' <summary>
    ''' True while fcbInvoiceNo_SelectedIndexChanged copies a stored invoice into the header. During
    ''' that time the date and payment handlers keep the stored collection date as it is.
    ''' </summary>
    Private bReadInstruction As Boolean

    ''' <summary>
    ''' Loop variables for the row scans in the fx*In_grd* functions.
    ''' </summary>
    Private rwDeliveryOrder As DataRow
    Private rwCustomerInvoice As DataRow
    ''' <summary>
    ''' Answers from the last confirmation dialog of each button style.
    ''' </summary>
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private mbrYesNoCancel As MsgBoxResult
    ''' <summary>
    ''' Loop variables for the recursive tooltip scan.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Fresh instance of the MDI form class, read here as the source of connection, format,
    ''' organisation and rights settings. Some other settings are read through shared members on the
    ''' mdiBusinessSuite2 type itself.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2

#Region " Basic Form SBR and Function "
    ''' <summary>
    ''' Shown only in design mode: the window title reports the current invoice item id. Every
    ''' refresh path calls it last, so the title follows iInvoiceID.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "InvID: " & iInvoiceID.ToString
        End If
    End Sub

    ''' <summary>
    ''' Copies the connection settings into clsEagle and clsMDI and applies the date formats. Load
    ''' calls it first, because sbrApplyConfig, sbrApplyInitialize and the first grid reloads all go
    ''' through these objects.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET

            dteInvoiceDate.CustomFormat = MDI.FORMAT_DATE
            dteCollectionDate.CustomFormat = MDI.FORMAT_DATE

            ' 取選擇值 returns a value that Option Strict Off converts to Boolean without a cast.
            bLockPayment = .取選擇值("chkLockPayment", MDI.ORGANIZATION_ID)
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With
    End Sub

    ''' <summary>
    ''' Sets the filters on every combo and grid for this organisation and data period, then loads
    ''' their data. The grids are only configured here; Load fills them later through the batReload*
    ''' routines.
    ''' </summary>
    Private Sub sbrApplyConfig()

        ' The deposit button appears only when the config table holds the finance licence key, and
        ' it starts enabled only for finance rights of 3 or more. sbrDataGuard re-evaluates
        ' Enabled after each action.
        If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("FinanceTool2Lic") Then
            btnDeductFromDeposit.Visible = True
            If MDI.RIGHT_FINANCE_TOOL >= 3 Then
                btnDeductFromDeposit.Enabled = True
            Else
                btnDeductFromDeposit.Enabled = False
            End If
        Else
            btnDeductFromDeposit.Visible = False
        End If

        ' Field list limited to customer-group companies of this organisation, excluding
        ' discontinued masters.
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        ' Customer list starts with customers whose collection is not done; chkShowCollectionDone
        ' later switches FindByDone to Yes.
        With fcbCustomerWithDeliveryUnCollect
            .DisplayField = FieldComboBox.eField.CustomerWithDeliveryUnCollect
            .FindByDone = FieldComboBox.eBoolean.No
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CustomerWithDeliveryUnCollect
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        With fcbDeliveryNoToInvoice
            .DisplayField = FieldComboBox.eField.DeliveryNoToInvoice
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            ' Delivery and order numbers are limited to the start and end dates of the current
            ' data period.
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DeliveryNoToInvoice
            .LoadDataSet()
            .ViewOrDeliveryInstIDZero = True
        End With

        With fcbOrderNoToInvoice
            .DisplayField = FieldComboBox.eField.OrderNoToInvoice
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.OrderNoToInvoice
            .LoadDataSet()
            .ViewOrOrderInstIDZero = True
        End With

        ' Invoice numbers offered are only those not printed and not done within the data period.
        With fcbInvoiceNo
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
            .ViewOrInvoiceInstIDZero = False
        End With

        With fcbInvoiceAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer
            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        With grdDeliveryOrder
            .ShowColumn = DeliveryOrderGrid.eGridStyle.CustomerInvoice_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByReadyToInvoice = BusinessSuite2.DeliveryOrderGrid.eBoolean.Yes
            .FindByInvoiceDone = BusinessSuite2.DeliveryOrderGrid.eBoolean.No
            .FindFromDeliveryDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDeliveryDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            ' -2 is the same payment filter value that
            ' batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo sets when the
            ' payment lock does not apply; -1 is what it sets when no customer is selected.
            .FindByPaymentID = -2
            .ShowColumn = DeliveryOrderGrid.eGridStyle.CustomerInvoice_Auto
        End With

        With grdCustomerInvoice
            .ShowColumn = CustomerInvoiceGrid.eGridStyle.CustomerInvoice_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromInvoiceDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillInvoiceDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .FindByPaymentID = -2
            .ShowColumn = CustomerInvoiceGrid.eGridStyle.CustomerInvoice_Auto
        End With
    End Sub

    ''' <summary>
    ''' Reads the "Invoice No" auto-number setting once and keeps its parts for btnNew.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Invoice No", MDI.ORGANIZATION_ID)
            sFirstInvoiceNo = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            iInvoiceNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub

    ''' <summary>
    ''' Walks the top-level controls; sbrScanControl recurses into containers.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from the help text stored under this form's name and the
    ''' control's name, translated. It recurses only into controls whose type appears in
    ''' clsMDI.ContainerType, so children of other types get no tooltip.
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

    ''' <summary>
    ''' The order matters: settings first, then combo and grid setup, then number settings,
    ''' translation and tooltips. The grids are reloaded while bNotInitialize is still False, so
    ''' their change events are ignored; after that the flag is set and the first real sync to
    ''' controls runs.
    ''' </summary>
    Private Sub frmCustomerInvoiceLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        ' -1 is the value this form uses for "no customer" on these views, the same value the
        ' customer handler sets when the selection is 0.
        fcbDeliveryNoToInvoice.ViewByInvoiceCusIDMid = -1
        fcbOrderNoToInvoice.ViewByInvoiceCusIDMid = -1
        fcbInvoiceNo.ViewByCustomerID = -1
        fcbInvoiceAttention.ViewByCustomerIDMid = -1
        sInvoiceAttention = ""

        ' These two reloads run while bNotInitialize is still False, so the grid and combo events
        ' they raise do nothing.
        batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
        batReload_grdCustomerInvoice_ViewDeliveryOrderNo()

        bNotInitialize = True

        ' Now that bNotInitialize is True, copy the first rows into controls: the invoice grid
        ' first, then the delivery grid, so the delivery row's ids and amounts are the ones left
        ' showing.
        sbrToText_CustomerInvoiceGrid()
        sbrToText_DeliveryOrderGrid()

        With clsEagle
            ' Reading payment id 0 gives the default term used before any payment mode is picked.
            .讀付款(0)
            iPaymentTerm = .piPaymentTerm
        End With

        ' Clears any flags raised during setup so that closing straight away does not prompt.
        bInstructionChanged = False
        bItemChanged = False
        sbrDataGuard()
        sbrVariable()

        fcbCustomerWithDeliveryUnCollect.Focus()
    End Sub

#Region " Form Closing and Basic SBR "
    ''' <summary>
    ''' Three cases. First, an open invoice with no items whose id equals the value 取最後證 returns:
    ''' the user may delete it (Yes), keep it (No) or stay (Cancel). Second, unsaved header or item
    ''' edits: the user confirms the discard, then gets the unprinted warning if items exist. Third,
    ''' items that were never printed: a warning. Every path that lets the form close removes its
    ''' name from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmCustomerInvoiceLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With clsEagle
            ' VB And does not short-circuit, so 取最後證 is queried even when no invoice is selected.
            If fcbInvoiceNo.SelectedValue > 0 And grdCustomerInvoice.RowCount = 0 And fcbInvoiceNo.SelectedValue = .取最後證(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID) Then
                mbrYesNoCancel = MsgBox(.譯句子("Invoice No '") + fcbInvoiceNo.Text + .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " + Me.Text))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除客戶發票指示(fcbInvoiceNo.SelectedValue, EagleClass.ePOP.ALL)
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case MsgBoxResult.No
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case Else
                        e.Cancel = True
                End Select
            ElseIf bInstructionChanged Or bItemChanged Then
                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " + Me.Text))
                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                ElseIf grdCustomerInvoice.RowCount > 0 And bInvoiceInstPrint = False Then
                    mbrYesNo = MsgBox(.譯句子("Invoice Collection could not perform without issuing Customer Invoice." & vbCrLf & "Are you sure you want to quit without Print?"), MsgBoxStyle.YesNo, .譯句子("Exit " + Me.Text))
                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    End If
                Else
                    MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            Else
                If grdCustomerInvoice.RowCount > 0 And bInvoiceInstPrint = False Then
                    mbrYesNo = MsgBox(.譯句子("Invoice Collection could not perform without issuing Customer Invoice." & vbCrLf & "Are you sure you want to quit without Print?"), MsgBoxStyle.YesNo, .譯句子("Exit " + Me.Text))
                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    End If
                Else
                    MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            End If
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Acts only when the grid is not reloading and setup is done. It sets bCellChange so that the
    ''' MouseUp following the same click does not refresh again.
    ''' </summary>
    Private Sub grdDeliveryOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.CurrentCellChanged
        If grdDeliveryOrder.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the cell that is already current raises no CurrentCellChanged, so MouseUp does the
    ''' refresh in that case and then clears the flag for the next click.
    ''' </summary>
    Private Sub grdDeliveryOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDeliveryOrder.MouseUp
        If bCellChange = False Then
            sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Controls are overwritten only when item rows are visible, so an empty item grid leaves the
    ''' delivery row's values showing.
    ''' </summary>
    Private Sub grdCustomerInvoice_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerInvoice.CurrentCellChanged
        If grdCustomerInvoice.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            If grdCustomerInvoice.VisibleRowCount > 0 Then
                sbrToText_CustomerInvoiceGrid()
            End If
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdCustomerInvoice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomerInvoice.MouseUp
        If bCellChange = False Then
            If grdCustomerInvoice.VisibleRowCount > 0 Then
                sbrToText_CustomerInvoiceGrid()
            End If
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Leaving either grid clears the flag, so the first click after returning is not skipped.
    ''' </summary>
    Private Sub grdDeliveryOrderInvoice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.Leave, grdCustomerInvoice.Leave
        bCellChange = False
    End Sub

#Region " fcb EventHandle and Basic SBR "
    ''' <summary>
    ''' Changing the field filter clears the customer selection, narrows the customer list to that
    ''' field, reloads the delivery grid for "no customer" and empties the customer-dependent views
    ''' and the address.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If fcbFieldWithCustomer.NotSystemChange And bNotInitialize Then
            Dim fcbCustomer As FieldComboBox
            fcbCustomer = fcbCustomerWithDeliveryUnCollect
            ' Index 0 is selected before the list is refiltered; once a field is chosen the value
            ' is also forced to 0, so a customer from another field cannot stay selected.
            If fcbCustomer.SelectedIndex > 0 Then fcbCustomer.SelectedIndex = 0
            fcbCustomer.ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            If fcbFieldWithCustomer.SelectedValue > 0 Then fcbCustomer.SelectedValue = 0
            fcbCustomer = Nothing
            batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()

            sbrToText_DeliveryOrderGrid()
            fcbDeliveryNoToInvoice.ViewByCustomerID = -1
            fcbOrderNoToInvoice.ViewByCustomerID = -1
            fcbInvoiceNo.ViewByCustomerID = -1
            fcbInvoiceAttention.ViewByCustomerIDMid = -1
            txtInvoiceAddress.ResetText()

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A customer change rescopes the delivery, order and invoice lists to that customer, reads its
    ''' currency, clears the dependent selections, refills attention, address and collection date
    ''' from the customer record, and reloads the delivery grid.
    ''' </summary>
    Private Sub fcbCustomerWithDelivery_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithDeliveryUnCollect.SelectedIndexChanged
        If fcbCustomerWithDeliveryUnCollect.NotSystemChange And bNotInitialize Then

            With clsEagle
                ' Value 0 means no customer: the lists go back to -1, Invoice To is locked and the
                ' currency label is left bare.
                If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
                    fcbDeliveryNoToInvoice.ViewByInvoiceCusIDMid = -1
                    fcbOrderNoToInvoice.ViewByInvoiceCusIDMid = -1
                    fcbInvoiceNo.ViewByCustomerID = -1
                    txtInvoiceTo.ResetText()
                    txtInvoiceTo.ReadOnly = True
                    iCustomerCurID = 0
                    pnlCurrency.Text = .譯縮寫("Currency: ")
                Else
                    fcbDeliveryNoToInvoice.ViewByInvoiceCusIDMid = fcbCustomerWithDeliveryUnCollect.SelectedValue
                    fcbOrderNoToInvoice.ViewByInvoiceCusIDMid = fcbCustomerWithDeliveryUnCollect.SelectedValue
                    txtInvoiceTo.Text = fcbCustomerWithDeliveryUnCollect.Text
                    txtInvoiceTo.ReadOnly = False
                    fcbInvoiceNo.ViewByCustomerID = fcbCustomerWithDeliveryUnCollect.SelectedValue
                    ' The customer's currency id drives the currency label and the deposit total
                    ' in fcbInvoiceNo_SelectedIndexChanged and
                    ' batCalculateUpdate_InvoiceInstAmount_TotalDeposit.
                    iCustomerCurID = .取證_依證(EagleClass.eTable.CUSTOMER, fcbCustomerWithDeliveryUnCollect.SelectedValue, 0, EagleClass.eGetInteger.CURRENCY_ID)
                    pnlCurrency.Text = .譯縮寫("Currency: ") + .取字串_依證(EagleClass.eTable.CURRENCY, iCustomerCurID, EagleClass.eGetString.CURRENCY_NAME)
                End If
            End With

            If bKeyUpEvent = False Then
                fcbDeliveryNoToInvoice.SelectedValue = 0
                fcbOrderNoToInvoice.SelectedValue = 0
                fcbInvoiceNo.SelectedValue = 0
            End If

            batView_fcbInvoiceAttention_GetInvoiceAddressCollectionTerm_ByCustomerWithDeliveryUnCollect()
            batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
            sbrToText_DeliveryOrderGrid()
            ' The automatic writes above fire Instruction_Changed (txtInvoiceTo,
            ' txtInvoiceAddress, dteCollectionDate) and set the flag; clearing it here keeps those
            ' filled-in values from counting as user edits.
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCustomerWithDeliveryUnCollect_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If fcbCustomerWithDeliveryUnCollect.NotSystemChange And bNotInitialize Then
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Showing one delivery number filters both grids to that delivery instruction and drops any
    ''' order filter. It is skipped while bOrderNoSelect is set, because that means the order
    ''' handler is clearing this combo.
    ''' </summary>
    Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDeliveryNoToInvoice.SelectedIndexChanged
        If fcbDeliveryNoToInvoice.NotSystemChange And bNotInitialize And bOrderNoSelect = False Then
            bDeliveryNoSelect = True

            ' Clearing the order combo may raise its handler; bDeliveryNoSelect, set just above,
            ' makes that handler ignore the event.
            fcbOrderNoToInvoice.SelectedValue = 0
            With grdDeliveryOrder
                ' A view id of 0 for the order side is the same value used for "not filtered by
                ' order" when nothing is selected.
                .ViewByDeliveryInstID = fcbDeliveryNoToInvoice.SelectedValue
                .ViewByOrderInstID = 0
            End With
            sbrToText_DeliveryOrderGrid()
            With grdCustomerInvoice
                .ViewByDeliveryInstID = fcbDeliveryNoToInvoice.SelectedValue
                .ViewByOrderInstID = 0
            End With
            sbrToText_CustomerInvoiceGrid()

            bDeliveryNoSelect = False

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the delivery number handler. It also reads the order instruction and copies its
    ''' Invoice To, attention, address and surcharge into the header before both grids are filtered
    ''' to that order.
    ''' </summary>
    Private Sub fcbOrderNoToInvoice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbOrderNoToInvoice.SelectedIndexChanged
        If fcbOrderNoToInvoice.NotSystemChange And bNotInitialize And bDeliveryNoSelect = False Then
            bOrderNoSelect = True

            fcbDeliveryNoToInvoice.SelectedValue = 0

            With clsEagle
                ' The values are read from clsEagle's p* properties, which hold the result of the
                ' read just made.
                .讀客戶訂單指示(fcbOrderNoToInvoice.SelectedValue)
                txtInvoiceTo.Text = .psInvoiceTo
                With fcbInvoiceAttention
                    .SelectedValue = clsEagle.piInvoicePerID
                    .Text = clsEagle.psInvoiceAttention
                End With
                txtInvoiceAddress.Text = .ptInvoiceAddress
                mSurcharge = .pmOrderSurcharge
            End With

            With grdDeliveryOrder
                .ViewByDeliveryInstID = 0
                .ViewByOrderInstID = fcbOrderNoToInvoice.SelectedValue
            End With
            sbrToText_DeliveryOrderGrid()

            With grdCustomerInvoice
                .ViewByDeliveryInstID = 0
                .ViewByOrderInstID = fcbOrderNoToInvoice.SelectedValue
            End With
            sbrToText_CustomerInvoiceGrid()

            bOrderNoSelect = False

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Loads the chosen invoice instruction into the header. bReadInstruction is True while this
    ''' happens, so the date and payment writes do not recompute the collection date or mark edits.
    ''' Both grids are then reloaded because the delivery filter (through the payment lock) and the
    ''' item list both depend on the invoice.
    ''' </summary>
    Private Sub fcbInvoiceNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbInvoiceNo.SelectedIndexChanged
        If fcbInvoiceNo.NotSystemChange And bNotInitialize Then
            With clsEagle
                .讀客戶發票指示(fcbInvoiceNo.SelectedValue)

                bReadInstruction = True
                ' Value 0 has no stored payment, so the payment mode is reset.
                If fcbInvoiceNo.SelectedValue = 0 Then
                    fcbPaymentMode.SelectedValue = 0
                Else
                    fcbPaymentMode.SelectedValue = .piPaymentID
                End If
                dteInvoiceDate.Value = .pyInvoiceDate
                dteCollectionDate.Value = .pyCollectionDate

                fcbCustomerWithDeliveryUnCollect.Word = .psInvoiceTo
                txtInvoiceTo.Text = .psInvoiceTo
                With fcbInvoiceAttention
                    ' A person id of 0 or less means the attention was typed as free text. The
                    ' text is kept in sInvoiceAttention, which the new and update calls save
                    ' alongside the id.
                    If clsEagle.piInvoicePerID <= 0 Then
                        .ResetBox()
                        sInvoiceAttention = clsEagle.psInvoiceAttention
                        .Text = sInvoiceAttention
                    Else
                        .SelectedValue = clsEagle.piInvoicePerID
                    End If
                End With
                txtInvoiceAddress.Text = .ptInvoiceAddress
                txtInvoiceRemark.Text = .ptInvoiceRemark
                numInvoiceInstAmount.Text = Format$(.pmInvoiceInstAmount, MDI.FORMAT_CURRENCY)
                numInvoiceInstReceived.Text = Format$(.pmInvoiceInstReceived, MDI.FORMAT_CURRENCY)
                bInvoiceInstPrint = .pbInvoiceInstPrint
                ' The deposit total is converted to the customer's currency, so iCustomerCurID
                ' must already belong to this invoice's customer.
                numTotalDeposit.Text = Format$(.算客戶發票指示_指示貨幣_總攤付(fcbInvoiceNo.SelectedValue, iCustomerCurID), MDI.FORMAT_CURRENCY)
                bReadInstruction = False
            End With

            batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
            sbrToText_DeliveryOrderGrid()

            batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
            If grdCustomerInvoice.VisibleRowCount > 0 Then
                sbrToText_CustomerInvoiceGrid()
            End If
            ' Reset after the writes above, which fire Instruction_Changed once bReadInstruction
            ' is cleared on the grid-driven writes.
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbInvoiceNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbInvoiceNo.KeyUp
    End Sub

    ''' <summary>
    ''' Reads the chosen payment's term and sets collection date = invoice date + term; a term of 0
    ''' makes the two dates equal. It is skipped during a reset or while a stored invoice is being
    ''' loaded, so a stored collection date is not overwritten.
    ''' </summary>
    Private Sub fcbPaymentMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPaymentMode.SelectedIndexChanged
        If fcbPaymentMode.NotSystemChange And bNotInitialize And bReset = False And bReadInstruction = False Then
            With clsEagle
                .讀付款(fcbPaymentMode.SelectedValue)
                iPaymentTerm = .piPaymentTerm
            End With
            dteCollectionDate.Value = DateAdd(DateInterval.Day, iPaymentTerm, dteInvoiceDate.Value.Date)
            ' sbrToText_DeliveryOrderGrid itself sets the payment mode when bLockPayment is on.
            ' Without this check, that write would reload the grid and call
            ' sbrToText_DeliveryOrderGrid again from inside itself.
            If bToTextSub = False Then
                batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                sbrToText_DeliveryOrderGrid()
                sbrDataGuard()
                sbrVariable()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both selection and typing, so a free-typed name is kept in sInvoiceAttention for
    ''' saving. Changes made during a reset are not counted as edits.
    ''' </summary>
    Private Sub fcbInvoiceAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbInvoiceAttention.SelectedIndexChanged, fcbInvoiceAttention.TextChanged
        If fcbInvoiceAttention.NotSystemChange And bNotInitialize And bToTextSub = False Then
            sInvoiceAttention = fcbInvoiceAttention.Text
            If bReset = False Then
                bInstructionChanged = True
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Opens the tutorial page in the default browser; if that throws, the same address is shown so
    ''' the user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=152#Customer_Invoice")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" + mdiBusinessSuite2.DOMAIN + "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=152#Customer_Invoice' with other browser")
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the customer and invoice lists with FindByDone set to Yes or No to match the box,
    ''' then reapplies the field filter, the customer filter on invoices and, unless bKeyUpEvent is
    ''' set, clears the invoice selection.
    ''' </summary>
    Private Sub chkShowCollectionDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCollectionDone.CheckedChanged
        If bNotInitialize Then
            With fcbCustomerWithDeliveryUnCollect
                .DisplayField = FieldComboBox.eField.CustomerWithDeliveryUnCollect
                If chkShowCollectionDone.Checked Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.CustomerWithDeliveryUnCollect
                .LoadDataSet()
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
                If fcbFieldWithCustomer.SelectedValue > 0 Then .SelectedValue = 0
            End With

            With fcbInvoiceNo
                .DisplayField = FieldComboBox.eField.InvoiceNo
                If chkShowCollectionDone.Checked Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.InvoiceNo
                .LoadDataSet()
                If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
                    .ViewByCustomerID = -1
                Else
                    .ViewByCustomerID = fcbCustomerWithDeliveryUnCollect.SelectedValue
                End If
                If bKeyUpEvent = False Then
                    .SelectedValue = 0
                End If
            End With
        End If
    End Sub

#Region " Local Sub and Function "
    ''' <summary>
    ''' A user change to the invoice date moves the collection date by iPaymentTerm days and marks
    ''' the header as changed. It is skipped during resets, grid syncs and invoice loads, so those
    ''' keep their own dates.
    ''' </summary>
    Private Sub dteInvoiceDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteInvoiceDate.ValueChanged
        If bNotInitialize And bReset = False And bToTextSub = False And bReadInstruction = False Then
            dteCollectionDate.Value = DateAdd(DateInterval.Day, iPaymentTerm, dteInvoiceDate.Value.Date)
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Shared handler: any user edit to the collection date or the Invoice To, address or remark
    ''' text marks the header as changed.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteCollectionDate.ValueChanged, txtInvoiceTo.TextChanged, txtInvoiceAddress.TextChanged, txtInvoiceRemark.TextChanged
        If bNotInitialize And bReset = False And bToTextSub = False And bReadInstruction = False Then
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Note edits count only when an invoice is open, since otherwise there is no item to save them
    ''' to.
    ''' </summary>
    Private Sub txtInvoiceNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvoiceNote.TextChanged
        If bNotInitialize And bReset = False And bToTextSub = False And fcbInvoiceNo.SelectedValue > 0 Then
            bItemChanged = True
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Lets the user relabel a control. When new text comes back it is applied to the affected
    ''' control; when the dialog reports rbReverse, the grid column styles are reapplied and the
    ''' whole form is retranslated. The dialog's results are read before Dispose.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmCL As New frmChangeLabel
        With frmCL
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdDeliveryOrder.ShowColumn = DeliveryOrderGrid.eGridStyle.CustomerInvoice_Auto
                    grdCustomerInvoice.ShowColumn = CustomerInvoiceGrid.eGridStyle.CustomerInvoice_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Shows help for this form with a status bar: the product of the current item (or of the
    ''' delivery row when no item is shown), whether the invoice has been printed, and whether
    ''' collection has started according to 查已開始.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmH As New frmHelp
        With frmH
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                If grdCustomerInvoice.psProductNameNo = "" Then
                    .Text = grdDeliveryOrder.psProductNameNo
                Else
                    .Text = grdCustomerInvoice.psProductNameNo
                End If
            End With
            With .pnlStatus1
                If bInvoiceInstPrint Then
                    .Text = clsEagle.譯句子("Invoice Printed")
                Else
                    .Text = clsEagle.譯句子("Invoice unprint")
                End If
                .ToolTipText = clsEagle.譯句子("Can't Edit or Use deposit if Printed")
            End With
            With .pnlStatus2
                If clsEagle.查已開始(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, fcbInvoiceNo.SelectedValue, EagleClass.eStarted.COLLECTION) Then
                    .Text = clsEagle.譯句子("Collection start")
                Else
                    .Text = clsEagle.譯句子("Not yet Collect")
                End If
                .ToolTipText = clsEagle.譯句子("Can't Edit if start Collection")
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Returns the form to "no invoice, no customer". bReset is True for the whole routine so the
    ''' handlers fired by these writes do nothing. Ids, dates and amounts are cleared, the combos
    ''' are reloaded with -1 views, and the grids are reloaded and synced. The change flags are
    ''' cleared last, after all the writes.
    ''' </summary>
    Private Sub batReset()
        bReset = True

        iDeliveryID = 0
        iDeliveryInstID = 0
        iInvoiceID = 0
        iCustomerCurID = 0
        iPaymentTerm = 0
        sInvoiceAttention = ""

        With dteInvoiceDate
            ' A DateTimePicker throws if Value is set below MinDate, so today is used only when it
            ' is later than MinDate.
            If Date.Today > .MinDate Then
                .Value = Date.Today
            Else
                .Value = .MinDate
            End If
        End With
        With dteCollectionDate
            If Date.Today > .MinDate Then
                .Value = Date.Today
            Else
                .Value = .MinDate
            End If
        End With
        numInvoiceInstAmount.Text = Format$(0, MDI.FORMAT_CURRENCY)
        numTotalDeposit.Text = Format$(0, MDI.FORMAT_CURRENCY)
        txtInvoiceTo.ResetText()
        txtInvoiceAddress.ResetText()
        txtInvoiceRemark.ResetText()

        ' The customer list is reloaded because the invoice just left may change which customers
        ' still have uncollected deliveries; the field filter is then reapplied.
        With fcbCustomerWithDeliveryUnCollect
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            .ResetBox()
        End With
        With fcbDeliveryNoToInvoice
            .ViewByInvoiceCusIDMid = -1
        End With
        With fcbOrderNoToInvoice
            .ViewByInvoiceCusIDMid = -1
        End With
        With fcbInvoiceNo
            .LoadDataSet()
            .ViewByCustomerID = -1
            .ResetBox()
        End With
        With fcbInvoiceAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
        End With

        ' The grids are reloaded after the combos have been cleared, so their filters pick up the
        ' 0 and -1 values set above.
        batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
        batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
        sbrToText_CustomerInvoiceGrid()
        sbrToText_DeliveryOrderGrid()

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        bDeliveryNoSelect = False
        bOrderNoSelect = False
        bInvoiceInstPrint = False
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub

    ''' <summary>
    ''' Reloads the delivery number list, scopes it to the selected customer (-1 when none) and
    ''' clears the selection. btnRemove calls it after items are deleted.
    ''' </summary>
    Private Sub batReload_fcbDeliveryNoToInvoice_ViewInvoiceCus()
        With fcbDeliveryNoToInvoice
            .LoadDataSet()
            If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
                .ViewByInvoiceCusIDMid = -1
            Else
                .ViewByInvoiceCusIDMid = fcbCustomerWithDeliveryUnCollect.SelectedValue
            End If
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Same as the delivery number reload, for order numbers.
    ''' </summary>
    Private Sub batReload_fcbOrderNoToInvoice_ViewInvoiceCus()
        With fcbOrderNoToInvoice
            .LoadDataSet()
            If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
                .ViewByInvoiceCusIDMid = -1
            Else
                .ViewByInvoiceCusIDMid = fcbCustomerWithDeliveryUnCollect.SelectedValue
            End If
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Filters the delivery grid by the selected customer and, when the payment lock is on and an
    ''' invoice is open, by that invoice's payment mode. It then reloads the grid and narrows the
    ''' view to the selected delivery or order number. For example, with customer 12, the lock on,
    ''' invoice 40 and payment 3, it loads customer 12's deliveries with payment 3.
    ''' </summary>
    Private Sub batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
        With grdDeliveryOrder
            If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
                .FindByInvoiceCusID = -1
                .FindByPaymentID = -1
            Else
                .FindByInvoiceCusID = fcbCustomerWithDeliveryUnCollect.SelectedValue
                If bLockPayment And fcbInvoiceNo.SelectedValue > 0 Then
                    .FindByPaymentID = fcbPaymentMode.SelectedValue
                Else
                    .FindByPaymentID = -2
                End If
            End If
            .LoadDeliveryOrder()
            .ViewByDeliveryInstID = fcbDeliveryNoToInvoice.SelectedValue
            .ViewByOrderInstID = fcbOrderNoToInvoice.SelectedValue
        End With
    End Sub

    ''' <summary>
    ''' Loads the items of the selected invoice (-1 when none is selected), then narrows the view to
    ''' the selected delivery or order number in the same way as the delivery grid.
    ''' </summary>
    Private Sub batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
        With grdCustomerInvoice
            If fcbInvoiceNo.SelectedValue = 0 Then
                .FindByInvoiceInstID = -1
            Else
                .FindByInvoiceInstID = fcbInvoiceNo.SelectedValue
            End If
            .LoadCustomerInvoice()
            .ViewByDeliveryInstID = fcbDeliveryNoToInvoice.SelectedValue
            .ViewByOrderInstID = fcbOrderNoToInvoice.SelectedValue
        End With
    End Sub

    ''' <summary>
    ''' Scopes the attention list to the customer and clears it, then sets the collection date to
    ''' today plus the customer's collection term and the address to its mail address. With no
    ''' customer it falls back to today and a blank address.
    ''' </summary>
    Private Sub batView_fcbInvoiceAttention_GetInvoiceAddressCollectionTerm_ByCustomerWithDeliveryUnCollect()
        With fcbInvoiceAttention
            If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
                .ViewByCustomerIDMid = -1
            Else
                .ViewByCustomerIDMid = fcbCustomerWithDeliveryUnCollect.SelectedValue
            End If
            If bKeyUpEvent = False Then
                .SelectedValue = 0
            End If
        End With

        If fcbCustomerWithDeliveryUnCollect.SelectedValue = 0 Then
            dteCollectionDate.Value = Date.Today
            txtInvoiceAddress.ResetText()
        Else
            clsEagle.讀客戶(fcbCustomerWithDeliveryUnCollect.SelectedValue)
            ' This customer-based date stays in place until a payment mode or invoice date change
            ' recomputes it from iPaymentTerm.
            dteCollectionDate.Value = DateAdd(DateInterval.Day, clsEagle.piCollectionTerm, Date.Today)
            txtInvoiceAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, fcbCustomerWithDeliveryUnCollect.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the invoice total from its items and stores it, then refreshes the deposit total.
    ''' The total is formatted into the box and then parsed back with CDec, so the stored amount is
    ''' the displayed, formatted value.
    ''' </summary>
    Private Sub batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

        With clsEagle
            numInvoiceInstAmount.Text = Format(fxCustomerInvoiceInstGrandTotal, MDI.FORMAT_CURRENCY)
            .更客戶發票指示總額_驗已收款(fcbInvoiceNo.SelectedValue, CDec(numInvoiceInstAmount.Text), EagleClass.ePOP.ALL)
            numTotalDeposit.Text = Format(.算客戶發票指示_指示貨幣_總攤付(fcbInvoiceNo.SelectedValue, iCustomerCurID), MDI.FORMAT_CURRENCY)
        End With
    End Sub
#Region " btn code "
#Region " Basic "
    ''' <summary>
    ''' The same empty-invoice and unprinted checks as on closing, without the unsaved-edits prompt.
    ''' Only Cancel on the first prompt, or No on the second, keeps the current invoice; otherwise
    ''' the form is reset for the next invoice.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim bDestroy As Boolean
        bDestroy = True
        With clsEagle
            If fcbInvoiceNo.SelectedValue > 0 And grdCustomerInvoice.RowCount = 0 And fcbInvoiceNo.SelectedValue = .取最後證(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID) Then
                mbrYesNoCancel = MsgBox(.譯句子("Invoice No '") + fcbInvoiceNo.Text + .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Customer Invoice"))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除客戶發票指示(fcbInvoiceNo.SelectedValue, EagleClass.ePOP.ALL)
                    Case MsgBoxResult.No
                    ' No keeps the empty invoice record and still moves on.
                    Case Else
                        bDestroy = False
                End Select
            ElseIf grdCustomerInvoice.RowCount > 0 And bInvoiceInstPrint = False Then
                mbrYesNo = MsgBox(.譯句子("Invoice Collection could not perform without issuing Customer Invoice." & vbCrLf & "Are you sure you want to leave this Customer Invoice without Print?"), MsgBoxStyle.YesNo, .譯句子("Next Customer Invoice"))
                If mbrYesNo = MsgBoxResult.No Then
                    bDestroy = False
                End If
            End If
        End With

        If bDestroy Then
            batReset()
            sbrDataGuard()
            sbrVariable()

            fcbCustomerWithDeliveryUnCollect.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Creates a new invoice instruction for the selected customer from the current header values.
    ''' Clearing chkShowCollectionDone first brings the lists back to open invoices.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        chkShowCollectionDone.Checked = False
        With clsEagle
            iCountAdd = 0
            ' Asks for the next number and tries to create it. When the number already exists
            ' (pbExist) it asks again, up to 300 attempts, so numbers taken in the meantime are
            ' skipped.
            Do
                iCountAdd = iCountAdd + 1
                sInvoiceNo = .取下號碼(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstInvoiceNo)
                ' The box shows each number as it is tried.
                fcbInvoiceNo.Text = sInvoiceNo

                .新客戶發票指示(fcbCustomerWithDeliveryUnCollect.SelectedValue, fcbPaymentMode.SelectedValue, MDI.EMPLOYEE_ID, MDI.ORGANIZATION_ID, sInvoiceNo, dteInvoiceDate.Value.Date, dteCollectionDate.Value.Date, fcbInvoiceAttention.SelectedValue, sInvoiceAttention, txtInvoiceTo.Text, txtInvoiceAddress.Text, txtInvoiceRemark.Text, EagleClass.ePOP.NONE)
            Loop Until .pbExist = False Or iCountAdd = 300
            ' Still existing after the last attempt means no free number was found.
            If .pbExist = True Then
                MsgBox(.譯句子("Error when attempt to create Invoice No"))
            End If
            ' On success the invoice list is reloaded and the new id selected, and the delivery
            ' grid is reloaded because the payment lock now applies to an open invoice.
            If .pbSuccess Then
                With fcbInvoiceNo
                    .LoadDataSet()
                    .SelectedValue = clsEagle.piInvoiceInstID
                End With

                batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                sbrToText_DeliveryOrderGrid()
                bInstructionChanged = False
            End If

            sbrDataGuard()
            sbrVariable()

            grdDeliveryOrder.Focus()
        End With
    End Sub

    ''' <summary>
    ''' Saves header edits only when the invoice date is no later than the earliest collection or
    ''' deposit date from 取客戶發票指示_最早收款日 and no later than the collection date.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim dateMinCollection As Date
        With clsEagle
            dateMinCollection = .取客戶發票指示_最早收款日(fcbInvoiceNo.SelectedValue)
            If dteInvoiceDate.Value.Date <= dateMinCollection And dteInvoiceDate.Value.Date <= dteCollectionDate.Value.Date Then
                .更客戶發票指示(fcbInvoiceNo.SelectedValue, fcbPaymentMode.SelectedValue, MDI.EMPLOYEE_ID, dteInvoiceDate.Value.Date, dteCollectionDate.Value.Date, fcbInvoiceAttention.SelectedValue, sInvoiceAttention, txtInvoiceTo.Text, txtInvoiceAddress.Text, txtInvoiceRemark.Text, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    ' The delivery filter can depend on the payment mode, so the grid is reloaded,
                    ' but only while the invoice has no items.
                    If grdCustomerInvoice.VisibleRowCount = 0 Then
                        batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                        sbrToText_DeliveryOrderGrid()
                    End If
                    bInstructionChanged = False
                    sbrDataGuard()
                    sbrVariable()

                    grdDeliveryOrder.Focus()
                End If
            Else
                MsgBox(.譯句子("Invoice Date ") + Format$(dteInvoiceDate.Value.Date, MDI.FORMAT_DATE) + .譯句子(" MUST earlier than Invoice Collection Date or date of use deposit " + Format$(dateMinCollection, MDI.FORMAT_DATE)), , .譯句子("Update Customer Invoice"))
                ' When only the earliest-collection rule fails, the invoice date is moved to that
                ' date; this fires dteInvoiceDate_ValueChanged, which moves the collection date as
                ' well and marks the header as changed.
                If dteInvoiceDate.Value.Date <= dteCollectionDate.Value.Date Then
                    dteInvoiceDate.Value = dateMinCollection
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Allowed only before collection starts. Every item is deleted first, and the totals are
    ''' stored again. If the invoice is then empty, the instruction itself can be deleted, with an
    ''' extra confirmation when its id is below the last one issued, since that would leave a gap in
    ''' the numbering.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            If .查已開始(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, fcbInvoiceNo.SelectedValue, EagleClass.eStarted.COLLECTION) = False Then

                mbrOkCancel = MsgBox(.譯句子("Invoice No '") + fcbInvoiceNo.Text + .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Customer Invoice"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    If grdCustomerInvoice.VisibleRowCount > 0 Then
                        .刪去客戶發票_依客戶發票指示_標產品交貨_已發票_驗產品交貨指示_已發票及解決(fcbInvoiceNo.SelectedValue, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            batCalculateUpdate_InvoiceInstAmount_TotalDeposit()
                        End If
                    End If


                    batReload_fcbDeliveryNoToInvoice_ViewInvoiceCus()
                    batReload_fcbOrderNoToInvoice_ViewInvoiceCus()
                    batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                    batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                    sbrToText_DeliveryOrderGrid()

                    If grdCustomerInvoice.VisibleRowCount <= 0 Then
                        ' Only the last instruction can be removed without the gap warning; older
                        ' ones need an explicit Yes.
                        If fcbInvoiceNo.SelectedValue < .取最後證(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID) Then
                            mbrYesNo = MsgBox(.譯句子("Remove '") + fcbInvoiceNo.Text + "' will cause inconsecutive. " + _
                                              "It is recommended to reserve this number for future use." + vbCrLf + _
                                              .譯句子("Remove anyway?"), MsgBoxStyle.YesNo, .譯句子("Remove Customer Invoice"))
                        Else
                            ' The last instruction is removed without asking again.
                            mbrYesNo = MsgBoxResult.Yes
                        End If


                        If mbrYesNo = MsgBoxResult.Yes Then
                            .除客戶發票指示(fcbInvoiceNo.SelectedValue, EagleClass.ePOP.ALL)
                            If clsEagle.pbSuccess Then
                                fcbInvoiceNo.LoadDataSet()
                                ' After the instruction is deleted, its number is gone from the
                                ' list and the form returns to the blank state.
                                batReset()
                            End If
                        End If
                    Else
                        ' Items remain (the delete failed or only some rows went), so the form is
                        ' synced to the first remaining item.
                        sbrToText_CustomerInvoiceGrid()
                    End If
                    bItemChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    fcbCustomerWithDeliveryUnCollect.Focus()
                End If
            Else
                MsgBox(.譯句子("Invoice No '") + fcbInvoiceNo.Text + .譯句子("' had start collection, Remove is not allow."), , .譯句子("Remove Customer Invoice"))
            End If
        End With
    End Sub
#End Region
#Region " Customer DeliveryOrder "
    ''' <summary>
    ''' Adds the current delivery line to the invoice with the discount and note shown. On success
    ''' it re-evaluates the delivery instruction's invoiced state, stores the new totals and reloads
    ''' both grids so the line moves from deliveries to items.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' The discount is passed as box text; Option Strict Off converts it to the parameter
            ' type.
            .增客戶發票_標產品交貨_已發票及解決(fcbInvoiceNo.SelectedValue, iDeliveryID, numInvoiceDiscountSum.Text, txtInvoiceNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                .驗產品交貨指示_已發票(iDeliveryInstID, EagleClass.ePOP.ALL)
                batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

                batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                sbrToText_CustomerInvoiceGrid()
                sbrToText_DeliveryOrderGrid()
                bItemChanged = False
                sbrDataGuard()
                sbrVariable()

                grdDeliveryOrder.Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds every line of the selected delivery number, but only if that number appears in the
    ''' delivery grid's loaded rows, so a number outside the current filters is refused.
    ''' </summary>
    Private Sub btnAddByDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddByDelivery.Click
        With clsEagle
            If fxDeliveryInstIDIn_grdDeliveryOrder() Then
                .增加客戶發票_依產品交貨指示_標產品交貨_已發票及解決(fcbInvoiceNo.SelectedValue, fcbDeliveryNoToInvoice.SelectedValue, "", EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    .驗產品交貨指示_已發票(fcbDeliveryNoToInvoice.SelectedValue, EagleClass.ePOP.ALL)
                    batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

                    batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                    sbrToText_DeliveryOrderGrid()
                    batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                    sbrToText_CustomerInvoiceGrid()
                    bItemChanged = False
                    sbrDataGuard()
                    sbrVariable()

                    btnDeductFromDeposit.Focus()
                End If
            Else
                MsgBox(.譯句子("Delivery Order No '") + fcbDeliveryNoToInvoice.Text + .譯句子("' not exist."), , .譯句子("Add Invoice Item By Delivery Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Like adding by delivery, but covers every delivery line of the selected order number; the
    ''' re-evaluation call takes the order instruction id.
    ''' </summary>
    Private Sub btnAddByOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddByOrder.Click
        With clsEagle
            If fxOrderInstIDIn_grdDeliveryOrder() Then
                .增加客戶發票_依客戶訂單指示_標產品交貨_已發票及解決(fcbInvoiceNo.SelectedValue, fcbOrderNoToInvoice.SelectedValue, "", EagleClass.ePOP.ALL)
                If clsEagle.pbSuccess Then
                    .驗產品交貨指示_已發票_依客戶訂單指示(fcbOrderNoToInvoice.SelectedValue)
                    batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

                    batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                    sbrToText_DeliveryOrderGrid()
                    batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                    sbrToText_CustomerInvoiceGrid()
                    bItemChanged = False
                    sbrDataGuard()
                    sbrVariable()
                End If
            Else
                MsgBox(.譯句子("Order No '") + fcbOrderNoToInvoice.Text + .譯句子("' not exist."), , .譯句子("Add Invoice Item By Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the current item (iInvoiceID) after confirmation, then re-evaluates its delivery
    ''' instruction and refreshes totals and grids so the line returns to the delivery grid.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            mbrOkCancel = MsgBox("'" + grdCustomerInvoice.psProductNameNo + .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Invoice Item"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪客戶發票_標產品交貨_已發票及解決(iInvoiceID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    .驗產品交貨指示_已發票(iDeliveryInstID, EagleClass.ePOP.ALL)
                    batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

                    batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                    batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                    sbrToText_CustomerInvoiceGrid()
                    sbrToText_DeliveryOrderGrid()
                    bItemChanged = False
                    sbrDataGuard()
                    sbrVariable()

                    grdDeliveryOrder.Focus()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes every item of the selected delivery number from this invoice, once the number is
    ''' confirmed to exist among the item rows.
    ''' </summary>
    Private Sub btnDeleteByDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteByDelivery.Click
        With clsEagle
            If fxDeliveryInstIDIn_grdCustomerInvoice() Then
                mbrOkCancel = MsgBox(.譯句子("DO No '") + fcbDeliveryNoToInvoice.Text + "' will be deleted from '" + fcbInvoiceNo.Text + "' permanently!", MsgBoxStyle.OkCancel, .譯句子("Delete Invoice Item By Delivery Order"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪去客戶發票_依產品交貨指示_標產品交貨_已發票及解決(fcbInvoiceNo.SelectedValue, fcbDeliveryNoToInvoice.SelectedValue, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        .驗產品交貨指示_已發票(fcbDeliveryNoToInvoice.SelectedValue, EagleClass.ePOP.ALL)
                        batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

                        batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                        batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                        sbrToText_CustomerInvoiceGrid()
                        sbrToText_DeliveryOrderGrid()
                        bItemChanged = False
                        sbrDataGuard()
                        sbrVariable()

                        grdDeliveryOrder.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Delivery Order No '") + fcbDeliveryNoToInvoice.Text + .譯句子("' not exist."), , .譯句子("Delete Invoice Item By Delivery Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes every item of the selected order number; the combined call also re-evaluates the
    ''' delivery instructions, so no separate 驗 call follows.
    ''' </summary>
    Private Sub btnDeleteByOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteByOrder.Click
        With clsEagle
            If fxOrderInstIDIn_grdCustomerInvoice() Then
                mbrOkCancel = MsgBox(.譯句子("Order No'") + fcbOrderNoToInvoice.Text + "' will be deleted from '" + fcbInvoiceNo.Text + "' permanently!", MsgBoxStyle.OkCancel, .譯句子("Delete Invoice Item By Customer Order"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪去客戶發票_依客戶訂單指示_標產品交貨_已發票及解決_驗產品交貨指示_已發票(fcbInvoiceNo.SelectedValue, fcbOrderNoToInvoice.SelectedValue, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        batCalculateUpdate_InvoiceInstAmount_TotalDeposit()

                        batReloadView_grdDeliveryOrder_ByCustomerPayment_ViewDeliveryOrderNo()
                        batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                        sbrToText_CustomerInvoiceGrid()
                        sbrToText_DeliveryOrderGrid()
                        bItemChanged = False
                        sbrDataGuard()
                        sbrVariable()

                        grdDeliveryOrder.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Order No '") + fcbOrderNoToInvoice.Text + .譯句子("' not exist."), , .譯句子("Delete Invoice Item By Customer Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the instalment form to apply customer deposit to this invoice, with the invoice and
    ''' currency fixed. The balance passed in is amount minus received, for example 1,000.00 −
    ''' 250.00 = 750.00. The received amount is read back before the dialog is disposed.
    ''' </summary>
    Private Sub DeductFromDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeductFromDeposit.Click
        With clsEagle
            .讀客戶(fcbCustomerWithDeliveryUnCollect.SelectedValue)
            Dim frmCID As New frmCustomerInvoiceInstalment
            With frmCID
                .Icon = Me.Icon
                .riInvoiceInstID = fcbInvoiceNo.SelectedValue
                .riCompanyID = clsEagle.piCompanyID
                .riInstCurrencyID = clsEagle.piCurrencyID
                .numInvoiceInstAmount.Text = numInvoiceInstAmount.Text
                .numInvoiceInstReceived.Text = numInvoiceInstReceived.Text
                .numInvoiceInstBalance.Text = Format(CDec(numInvoiceInstAmount.Text) - CDec(numInvoiceInstReceived.Text), MDI.FORMAT_CURRENCY)
                .chkShowCollectionDone.Checked = chkShowCollectionDone.Checked
                ' MinDate is set before Value so that the transaction date cannot precede the
                ' invoice date.
                .dteTransactDate.MinDate = dteInvoiceDate.Value.Date
                .dteTransactDate.Value = dteInvoiceDate.Value.Date
                .fcbInvoiceNo.Enabled = False
                .chkShowCollectionDone.Enabled = False
                .ShowDialog()
                numInvoiceInstReceived.Text = .numInvoiceInstReceived.Text
                .Dispose()
            End With
        End With

        sbrDataGuard()
        sbrVariable()

        btnPrint.Focus()
    End Sub

    ''' <summary>
    ''' Re-reads the invoice and warns when deposit balance remains, since deposit cannot be used
    ''' after printing. After the print form closes, an rbPrinted result marks the invoice printed,
    ''' which locks it through sbrDataGuard; the item grid and a free-text attention are then
    ''' refreshed from the stored record.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim frmCIS As frmCustomerInvoiceSheet
        With clsEagle
            .讀客戶發票指示(fcbInvoiceNo.SelectedValue)
            If .查客戶發票指示_有押金餘額(fcbInvoiceNo.SelectedValue, bInvoiceInstPrint, .pbCollectionDone) Then
                mbrYesNo = MsgBox(.譯句子("This Invoice still have balance Deposit, you will not able to use it after Print." & vbCrLf & "Continue anyway?"), MsgBoxStyle.YesNo, .譯句子("Customer Invoice"))
            Else
                mbrYesNo = MsgBoxResult.Yes
            End If
        End With

        If mbrYesNo = MsgBoxResult.Yes Then
            frmCIS = New frmCustomerInvoiceSheet
            With frmCIS
                .Icon = Me.Icon
                .Text = clsEagle.譯句子("Customer Invoice for ") + fcbInvoiceNo.Text
                .riCustomerID = fcbCustomerWithDeliveryUnCollect.SelectedValue
                .riInvoiceInstID = fcbInvoiceNo.SelectedValue
                .riPersonID = fcbInvoiceAttention.SelectedValue
                .fcbCustomerWithInvoice.Enabled = False
                .fcbInvoiceNo.Enabled = False
                .aynInvoicePrint.Enabled = False
                .ShowDialog()
            End With

            ' The result is read before Dispose.
            If frmCIS.rbPrinted Then
                bInvoiceInstPrint = True
                batReload_grdCustomerInvoice_ViewDeliveryOrderNo()
                sbrToText_CustomerInvoiceGrid()
            End If
            frmCIS.Dispose()

            With clsEagle
                .讀客戶發票指示(fcbInvoiceNo.SelectedValue)
                With fcbInvoiceAttention
                    If clsEagle.piInvoicePerID <= 0 Then
                        .ResetBox()
                        sInvoiceAttention = clsEagle.psInvoiceAttention
                        .Text = sInvoiceAttention
                    End If
                End With
            End With

            bInstructionChanged = False
            bItemChanged = False
            sbrDataGuard()
            btnNext.Focus()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region
#End Region
    ''' <summary>
    ''' Copies the current delivery row into ids, amount boxes and status panels. iInvoiceID is set
    ''' to 0, so sbrDataGuard treats the selection as a line that can be added. bToTextSub is set
    ''' for the whole routine so that handlers raised by these writes skip.
    ''' </summary>
    Private Sub sbrToText_DeliveryOrderGrid()
        bToTextSub = True
        With grdDeliveryOrder
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("DO No: ") + .psDeliveryNo
            iDeliveryID = .piDeliveryID
            iDeliveryInstID = .piDeliveryInstID
            iInvoiceID = 0

            ' The header is prefilled from the delivery only while neither an order nor an invoice
            ' is selected; in those cases the header comes from the order or invoice record.
            If .VisibleRowCount > 0 And fcbOrderNoToInvoice.SelectedValue = 0 And fcbInvoiceNo.SelectedValue = 0 Then
                ' With the payment lock on, the invoice takes the delivery's payment mode.
                If bLockPayment Then fcbPaymentMode.SelectedValue = .piPaymentID
                txtInvoiceTo.Text = .psInvoiceTo
                fcbInvoiceAttention.SelectedValue = .piInvoicePerID
                sInvoiceAttention = .psInvoiceAttention
                fcbInvoiceAttention.Text = sInvoiceAttention
                txtInvoiceAddress.Text = .ptInvoiceAddress
            End If
            numInvoiceExtended.Text = Format(.pmDeliveryExtended, MDI.FORMAT_CURRENCY)
            numInvoiceDiscountSum.Text = Format(.pmDeliveryDiscountSum, MDI.FORMAT_CURRENCY)

            pnlProductNameNo.Text = clsEagle.譯縮寫("Product :") + .psProductNameNo
            pnlOrderNo.Text = clsEagle.譯縮寫("CO # ") + .psOrderNo
            pnlTax.Text = clsEagle.譯縮寫("Tax: ") + Format(.pcOfferTax, MDI.FORMAT_PERCENT)
            pnlGST.Text = clsEagle.譯縮寫("GST: ") + Format(.pcOfferGST, MDI.FORMAT_PERCENT)
        End With
        ' The boxes now hold stored values, so no item edit is pending.
        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Copies the current invoice item into ids, amounts, note and panels. iDeliveryInstID is
    ''' replaced only when rows are visible, so with an empty grid it keeps the value from the
    ''' delivery grid, which btnAdd then uses.
    ''' </summary>
    Private Sub sbrToText_CustomerInvoiceGrid()
        bToTextSub = True
        With grdCustomerInvoice
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Invoice Item: ")

            iDeliveryID = .piDeliveryID
            iInvoiceID = .piInvoiceID
            If .VisibleRowCount > 0 Then
                iDeliveryInstID = .piDeliveryInstID
            End If

            numInvoiceExtended.Text = Format$(.pmInvoiceExtended, MDI.FORMAT_CURRENCY)
            numInvoiceDiscountSum.Text = Format$(.pmInvoiceDiscountSum, MDI.FORMAT_CURRENCY)
            ' This write raises txtInvoiceNote_TextChanged, which ignores it because bToTextSub is
            ' set.
            txtInvoiceNote.Text = .ptInvoiceNote

            If .VisibleRowCount > 0 Then
                pnlProductNameNo.Text = clsEagle.譯縮寫("Product: ") + .psProductNameNo
                pnlOrderNo.Text = clsEagle.譯縮寫("CO # ") + .psOrderNo
                pnlTax.Text = clsEagle.譯縮寫("Tax: ") + Format(.pcOfferTax, MDI.FORMAT_PERCENT)
                pnlGST.Text = clsEagle.譯縮寫("GST: ") + Format(.pcOfferGST, MDI.FORMAT_PERCENT)
            End If
        End With
        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' True if the selected delivery number occurs in any loaded delivery grid row; False when
    ''' nothing is selected, before setup or when the grid is empty. The scan does not stop at the
    ''' first match.
    ''' </summary>
    Private Function fxDeliveryInstIDIn_grdDeliveryOrder() As Boolean
        bContainInDataSet = False
        If bNotInitialize And grdDeliveryOrder.RowCount > 0 Then
            If fcbDeliveryNoToInvoice.SelectedValue > 0 Then
                For Each rwDeliveryOrder In grdDeliveryOrder.DataSet.Tables("dtDeliveryOrder_CustomerOrder").Rows
                    If fcbDeliveryNoToInvoice.SelectedValue = rwDeliveryOrder("DeliveryInstID") Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        Return bContainInDataSet
    End Function

    ''' <summary>
    ''' Same scan as the delivery check, matching the selected order number against the OrderInstID
    ''' column.
    ''' </summary>
    Private Function fxOrderInstIDIn_grdDeliveryOrder() As Boolean
        bContainInDataSet = False
        If bNotInitialize And grdDeliveryOrder.RowCount > 0 Then
            If fcbOrderNoToInvoice.SelectedValue > 0 Then
                For Each rwDeliveryOrder In grdDeliveryOrder.DataSet.Tables("dtDeliveryOrder_CustomerOrder").Rows
                    If fcbOrderNoToInvoice.SelectedValue = rwDeliveryOrder("OrderInstID") Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        Return bContainInDataSet
    End Function

    ''' <summary>
    ''' Same scan over the invoice item rows, used before deleting by delivery number.
    ''' </summary>
    Private Function fxDeliveryInstIDIn_grdCustomerInvoice() As Boolean
        If bNotInitialize And grdCustomerInvoice.RowCount > 0 Then
            bContainInDataSet = False
            If fcbDeliveryNoToInvoice.SelectedValue > 0 Then
                For Each rwCustomerInvoice In grdCustomerInvoice.DataSet.Tables("dtCustomerInvoice_Delivery").Rows
                    If fcbDeliveryNoToInvoice.SelectedValue = rwCustomerInvoice("DeliveryInstID") Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        Return bContainInDataSet
    End Function

    ''' <summary>
    ''' Same item-row scan for the order number, used before deleting by order.
    ''' </summary>
    Private Function fxOrderInstIDIn_grdCustomerInvoice() As Boolean
        If bNotInitialize And grdCustomerInvoice.RowCount > 0 Then
            bContainInDataSet = False
            If fcbOrderNoToInvoice.SelectedValue > 0 Then
                For Each rwCustomerInvoice In grdCustomerInvoice.DataSet.Tables("dtCustomerInvoice_Delivery").Rows
                    If fcbOrderNoToInvoice.SelectedValue = rwCustomerInvoice("OrderInstID") Then
                        bContainInDataSet = True
                    End If
                Next
            End If
        End If
        Return bContainInDataSet
    End Function

    ''' <summary>
    ''' Total after tax of the open invoice, or 0 when none is selected.
    ''' </summary>
    Private Function fxCustomerInvoiceInstGrandTotal() As Decimal
        If fcbInvoiceNo.SelectedValue > 0 Then
            Return clsEagle.算客戶發票指示_稅後小總額(fcbInvoiceNo.SelectedValue)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Sets the Enabled state of every control from three states: no invoice open (pick a customer
    ''' or invoice, or create one); invoice open and unprinted (edit, add, delete, print); invoice
    ''' printed (only Next). It is skipped during syncs, loads and resets so the state is judged
    ''' only once they are finished.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bToTextSub = False And bReadInstruction = False And bReset = False And bNotInitialize Then

            With Me
                If fcbInvoiceNo.SelectedValue <= 0 Then 'Invoice instruction not yet up
                    fcbFieldWithCustomer.Enabled = True
                    fcbCustomerWithDeliveryUnCollect.Enabled = True
                    fcbInvoiceNo.Enabled = True
                    chkShowCollectionDone.Enabled = True

                    btnNext.Enabled = False

                    btnPrint.Enabled = False
                    btnDeductFromDeposit.Enabled = False

                    ' New needs a customer with at least one delivery row to invoice.
                    If fcbCustomerWithDeliveryUnCollect.SelectedValue > 0 And grdDeliveryOrder.RowCount > 0 Then
                        btnNew.Enabled = True
                    Else
                        btnNew.Enabled = False
                    End If
                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False

                    gbxInvoiceItem.Enabled = False
                    btnAdd.Enabled = False
                    btnDelete.Enabled = False

                    btnAddByDelivery.Enabled = False
                    btnDeleteByDelivery.Enabled = False
                    btnAddByOrder.Enabled = False
                    btnDeleteByOrder.Enabled = False
                Else
                    fcbFieldWithCustomer.Enabled = False 'Invoice instruction running
                    fcbCustomerWithDeliveryUnCollect.Enabled = False
                    fcbInvoiceNo.Enabled = False
                    chkShowCollectionDone.Enabled = False

                    btnNext.Enabled = True
                    btnNew.Enabled = False
                    If bInvoiceInstPrint = False Then
                        btnUpdate.Enabled = True
                        btnRemove.Enabled = True

                        gbxInvoiceItem.Enabled = True
                        If grdCustomerInvoice.VisibleRowCount > 0 Then
                            ' Printing needs at least one item.
                            btnPrint.Enabled = True
                        Else
                            btnPrint.Enabled = False
                        End If
                        ' CDec parses the formatted box text, so deduction needs a positive
                        ' deposit total, a positive invoice amount and finance rights of 3 or
                        ' more.
                        If CDec(numTotalDeposit.Text) > 0 And CDec(numInvoiceInstAmount.Text) > 0 And MDI.RIGHT_FINANCE_TOOL >= 3 Then
                            btnDeductFromDeposit.Enabled = True
                        Else
                            btnDeductFromDeposit.Enabled = False
                        End If
                        ' An item row (iInvoiceID above 0) allows Delete; a delivery row
                        ' (iDeliveryID above 0) allows Add; the two are never enabled together.
                        If iInvoiceID > 0 Then
                            btnAdd.Enabled = False
                            btnDelete.Enabled = True
                        Else
                            If iDeliveryID > 0 Then ' Delivery order not yet invoice
                                btnAdd.Enabled = True
                            Else
                                btnAdd.Enabled = False
                            End If
                            btnDelete.Enabled = False
                        End If

                        ' The add and delete by delivery or order buttons follow whether a number
                        ' is selected; the button itself then checks that the number exists.
                        If fcbDeliveryNoToInvoice.SelectedValue > 0 Then
                            btnAddByDelivery.Enabled = True
                            btnDeleteByDelivery.Enabled = True
                        Else
                            btnAddByDelivery.Enabled = False
                            btnDeleteByDelivery.Enabled = False
                        End If
                        If fcbOrderNoToInvoice.SelectedValue > 0 Then
                            btnAddByOrder.Enabled = True
                            btnDeleteByOrder.Enabled = True
                        Else
                            btnAddByOrder.Enabled = False
                            btnDeleteByOrder.Enabled = False
                        End If
                    Else
                        btnPrint.Enabled = False
                        btnDeductFromDeposit.Enabled = False

                        btnUpdate.Enabled = False
                        btnRemove.Enabled = False

                        gbxInvoiceItem.Enabled = False
                        btnAdd.Enabled = False
                        btnDelete.Enabled = False

                        btnAddByDelivery.Enabled = False
                        btnDeleteByDelivery.Enabled = False
                        btnAddByOrder.Enabled = False
                        btnDeleteByOrder.Enabled = False
                    End If
                End If
            End With
        End If
    End Sub
End Class
