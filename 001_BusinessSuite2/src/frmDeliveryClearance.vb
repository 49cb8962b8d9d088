''' <summary>
''' A delivery-clearance screen: the user narrows a delivery-order grid by field, then customer,
''' then delivery number, and Clear and Unclear buttons are enabled from the current row's clear and
''' invoice state. Nearly every event runs the same chain: an optional grid reload
''' (batReloadView_…), sbrToText_DeliveryOrderGrid to copy the current row into form variables,
''' sbrDataGuard to set which controls are enabled, and sbrVariable for the design-time caption.
''' Form-level Boolean flags let a handler tell its own cascaded changes apart from user changes.
''' bNotInitialize stays False until Load has finished, so events raised during setup are ignored.
''' Load copies connection settings into clsEagle and clsMDI before any tooltip or translation call
''' goes through them.
''' </summary>
Public Class frmDeliveryClearance

#Region "                                      宣告"

#Region "                               建立本表單物件"
    ''' <summary>
    ''' Receives connection settings in sbrApplyOption. Every 譯句子 and 查已開始 call in this form goes
    ''' through this object.
    ''' </summary>
    Dim clsEagle As New EagleClass
    ''' <summary>
    ''' Used only to get the start and end dates of mdiBusinessSuite2.DATA_PERIOD for the
    ''' delivery-number combo and the grid filters.
    ''' </summary>
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Gets connection settings and HelpTipDataSet in sbrApplyOption. It supplies tooltip text, the
    ''' list of container types and the control translation used on this form.
    ''' </summary>
    Dim clsMDI As New clsMDIClass
#End Region

    ''' <summary>
    ''' Refreshed from the grid's current row by sbrToText_DeliveryOrderGrid. Here it is read only
    ''' by the design-time caption.
    ''' </summary>
    Dim iDeliveryID As Integer      '供轉變數用
    ''' <summary>
    ''' Refreshed from the grid's current row. It is the key passed to 查已開始 when sbrDataGuard and
    ''' the help dialog check whether the whole delivery order has started invoicing.
    ''' </summary>
    Dim iDeliveryInstID As Integer        '供轉變數用
    ''' <summary>
    ''' Set True only at the end of the initial load in Load. Grid and combo handlers, and
    ''' sbrDataGuard, do nothing while it is False.
    ''' </summary>
    Dim bNotInitialize As Boolean   '確定已完成提示不會刪去
    ''' <summary>
    ''' Raised by the field handler while it resets the customer combo. This makes the customer
    ''' handler skip its own reload, so the grid is reloaded once instead of twice.
    ''' </summary>
    Dim bFieldSelect As Boolean     '是否是選田地或客戶所引起之轉變
    Dim bKeyUpEvent As Boolean      '是否是選田地而引起之轉變
    ''' <summary>
    ''' Set by CurrentCellChanged so that the MouseUp following the same click does not refresh a
    ''' second time. Cleared on MouseUp and on Leave.
    ''' </summary>
    Dim bCellChange As Boolean      '是否因轉變細胞而令賬單能選以致轉變
    Dim bReset As Boolean           '是否已重新設定而引至之轉變
    ''' <summary>
    ''' True only while sbrToText_DeliveryOrderGrid copies grid values. sbrDataGuard skips its work
    ''' while it is set.
    ''' </summary>
    Dim bToTextSub As Boolean       '是否表格轉句子及句子轉變數而引至之轉變
    ''' <summary>
    ''' Set True by the whole-order checkbox. Reset to False after each reload or delivery-number
    ''' change.
    ''' </summary>
    Dim bDataChanged As Boolean     '資料是否已因選單列及鍵盤更動了

    ''' <summary>
    ''' Copied from the current row's pbInvoiceDone. When True, sbrDataGuard disables Clear,
    ''' Unclear, the checkbox and the delivery combo, and the help dialog reports the item as
    ''' invoiced.
    ''' </summary>
    Dim bInvoiceDone As Boolean     '是否已開單

    ''' <summary>
    ''' Holds only the Modified rows from GetChanges. It is Nothing when the grid's changes are only
    ''' additions or deletions.
    ''' </summary>
    Dim dsModified As DataSet
    Dim rwMf As DataRow
    Dim mbrOkCancel As MsgBoxResult

#Region "                       Form控制所需之宣告"

    Dim ctlForm As Control   'Form內之控制
    Dim ctlContainer As Control 'Form內之控制之容器
    Dim sProductQuantityFormat As String

#End Region

    Dim MDI As New mdiBusinessSuite2

#End Region

#Region "                                       程式"

#Region "                       幫助按鈕調至就快所需程式"

    ''' <summary>
    ''' Acts only when mdiBusinessSuite2.DESIGN is set: the title bar shows the selected IDs. It is
    ''' called last in every refresh chain, so the caption shows the final state.
    ''' </summary>
    Private Sub sbrVariable()
        'IF KEY FOR REAL RUNNING SYSTEM, JUST MARKED IT

        'THIS IS FOR DESIGN TIME TESTING AREA ONLY
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "FieID:" & fcbFieldWithCustomer.SelectedValue & _
                    "  CusID:" & fcbCustomerWithDelivery.SelectedValue & _
                    "  DelInstID:" & fcbDeliveryNo.SelectedValue & _
                    "  DelID:" & iDeliveryID & _
                    "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID & _
                    "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If

    End Sub

    ''' <summary>
    ''' Copies the shared connection values from mdiBusinessSuite2 into both helper objects. Load
    ''' calls it first, because the tooltip and translation steps that follow query through these
    ''' objects.
    ''' </summary>
    Private Sub sbrApplyOption()
#Region "                       以下是傳入"
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY

            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' The standard numeric format specifier is formed from the stored decimals option,
            ' e.g. a stored value of 2 gives "n2" (two decimal places).
            sProductQuantityFormat = "n" & .取選擇值("nudProductQuantityDecimal", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

        '因為單傳給clsMDIClass
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
#End Region


    End Sub

    ''' <summary>
    ''' Configures the three combo boxes and the grid. The filters are assigned first, then each
    ''' combo's LoadDataSet is called. Every list is scoped to the current organization. The
    ''' delivery-number combo and the grid are also limited to delivery-order instructions that are
    ''' printed and not done, within the current data period.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany

            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCustomerWithDelivery
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery

            '如已有客戶定單價便不用開單
            '定單價是因customerwithdelivery_view是由客戶單所引起
            '如不限定沒有定單價之客戶便會加入未有任何客戶單之客戶
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .FindByDone = FieldComboBox.eBoolean.No

            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .LoadDataSet()

            .ViewOrCustomerIDZero = True    '令沒有客戶之送貨地址可以選擇以應付無客戶定單
        End With

        With fcbDeliveryNo
            .DisplayField = FieldComboBox.eField.DeliveryNo

            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .FindByDone = FieldComboBox.eBoolean.No

            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

            .DisplayField = FieldComboBox.eField.DeliveryNo
            .LoadDataSet()

            .ViewOrDeliveryInstIDZero = True '令沒有資料仍然可以選擇已刪除之項目
        End With

        With grdDeliveryOrder
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryClearance_Auto

            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID

            .FindByDeliveryInstPrint = DeliveryOrderGrid.eBoolean.Yes
            .FindByInvoiceDone = DeliveryOrderGrid.eBoolean.No

            .FindFromDeliveryDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDeliveryDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)


            .FindByPaymentID = -2
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryClearance_Auto
            .ReadOnly = False
        End With

    End Sub

    ''' <summary>
    ''' Runs only when SHOW_TOOL_TIP is set. It starts the recursive tooltip walk from each
    ''' top-level control.
    ''' </summary>
    Private Sub sbrControlSetting()
        'MOVE THIS CODING FOR every individual form
        'this chunk of codes is for making tooltip suit long time

        For Each ctlForm In Me.Controls   'all control in form
            sbrScanControl(ctlForm)
        Next

    End Sub

    '可以橫越所有控制項
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ' The tooltip text is looked up by form name plus control name, then passed through
            ' clsEagle.譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Array.IndexOf compares Type objects exactly. A control whose runtime type is not
            ' itself listed in ContainerType() is therefore not descended into, even if it derives
            ' from a listed type.
            If Array.IndexOf(clsMDI.ContainerType(), .GetType()) >= 0 Then
                'Loop whole Control Inside Container Control
                For Each ctlContainer In .Controls()
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub
#End Region

#Region "                       表單執行時之動作（已套用過設定）"

    ''' <summary>
    ''' The order matters: options, then config and loading, then tooltips and translation. After
    ''' that come the initial grid load and the first refresh.
    ''' </summary>
    Private Sub frmDeliveryClearance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        '在新增時出現所有項目，負數會不作選取
        fcbDeliveryNo.ViewByCustomerID = -1
        ' Loads the grid before bNotInitialize is set, so grid and combo events raised by this
        ' load run none of the handlers' refresh code.
        batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()

        bNotInitialize = True
        '選何種資料
        sbrToText_DeliveryOrderGrid()

        '令資料已有之最初狀況
        bDataChanged = False

        sbrDataGuard()
        sbrVariable()
        fcbCustomerWithDelivery.Focus()

    End Sub
#End Region

#Region "                       表單關閉時之動作（已套用過設定）"

    ''' <summary>
    ''' Removes this form's name from mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmDeliveryClearance_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Then this code will run before Me.close
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

#End Region

#Region "                                   DeliveryOrderGrid事件"

    ''' <summary>
    ''' Acts only when the grid's NotLoadDataSet is True and the form is initialised, so cell
    ''' changes caused by loading are ignored.
    ''' </summary>
    Private Sub grdDeliveryOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.CurrentCellChanged
        If grdDeliveryOrder.NotLoadDataSet = True And bNotInitialize = True Then
            bCellChange = True
            sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Clicking the cell that is already current raises no CurrentCellChanged, so MouseUp does the
    ''' refresh in that case. After a real cell change it skips the refresh and only clears the
    ''' flag.
    ''' </summary>
    Private Sub grdDeliveryOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDeliveryOrder.MouseUp
        '其他控制項因不做第二件事情，故不用設定
        If bCellChange = False Then
            sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdDeliveryOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.Leave
        ' Clears the flag so that, when a cell change was not followed by a MouseUp in the grid,
        ' the next click is not skipped.
        bCellChange = False
    End Sub

#End Region

#Region "                                   FieldComboBox事件"

    ''' <summary>
    ''' Acts only on user changes (NotSystemChange) after initialisation. It narrows the customer
    ''' list to the chosen field, sets the customer selection to 0 when a field is chosen, shows all
    ''' delivery numbers, and reloads the grid once under bFieldSelect.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If fcbFieldWithCustomer.NotSystemChange = True And bNotInitialize = True Then

            bFieldSelect = True
            With fcbCustomerWithDelivery
                ' Assigned only when the index is above 0, so an index already at 0 is not set
                ' again.
                If .SelectedIndex > 0 Then .SelectedIndex = 0

                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
                If fcbFieldWithCustomer.SelectedValue > 0 Then
                    .SelectedValue = 0
                End If
            End With
            fcbDeliveryNo.ViewByCustomerID = -1
            batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()
            sbrToText_DeliveryOrderGrid()
            bFieldSelect = False

            sbrDataGuard()
            sbrVariable()
        End If


    End Sub


    ''' <summary>
    ''' Skipped while bFieldSelect is True, because the field handler then does the reload itself.
    ''' </summary>
    Private Sub fcbCustomerWithDelivery_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithDelivery.SelectedIndexChanged

        If fcbCustomerWithDelivery.NotSystemChange = True And bFieldSelect <> True And bNotInitialize = True Then

            With fcbDeliveryNo
                ' Customer 0 maps to -1 so the delivery combo shows all entries. For example,
                ' customer 15 gives ViewByCustomerID 15, and customer 0 gives -1.
                If fcbCustomerWithDelivery.SelectedValue = 0 Then
                    .ViewByCustomerID = -1
                Else
                    .ViewByCustomerID = fcbCustomerWithDelivery.SelectedValue
                End If

                If bKeyUpEvent = False Then
                    ' Clears the delivery-number selection whenever bKeyUpEvent is False, so the
                    ' previously chosen delivery does not carry over to a different customer.
                    .SelectedValue = 0
                End If

            End With
            batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()
            sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Does not reload the grid; it only re-views it by DeliveryInstID. Choosing 0 unchecks
    ''' whole-order mode, and in sbrDataGuard a value of 0 also disables the checkbox.
    ''' </summary>
    Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDeliveryNo.SelectedIndexChanged
        With fcbDeliveryNo
            If .NotSystemChange = True And bNotInitialize = True Then
                If .SelectedValue = 0 Then
                    '不是客戶選為整單
                    chkWholeDeliveryOrder.Checked = False
                End If

                grdDeliveryOrder.ViewByDeliveryInstID = .SelectedValue

                sbrToText_DeliveryOrderGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

#End Region

#Region "                                   CheckBox事件"

    ''' <summary>
    ''' Changing whole-order mode only re-runs sbrDataGuard. In that mode, Unclear depends on the
    ''' whole instruction's invoice state instead of the row's clear flag.
    ''' </summary>
    Private Sub chkWholeDeliveryOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWholeDeliveryOrder.CheckedChanged
        bDataChanged = True
        sbrDataGuard()
        sbrVariable()
    End Sub

#End Region

#Region "                                   MenuItem事件"

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmNewLabel As New frmChangeLabel

        With frmNewLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog was left without a new label, so no translation
            ' step runs.
            If .rsNewText <> "" Then 'AvoidESCAPEKey

                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                '將clsMDI所更改之DataSet儲存至最初未有改變之DataSet
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET


                If .rbReverse = True Then
                    '假如不在更動時更新，如用不同名而想改回原廠名便會失敗
                    grdDeliveryOrder.ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryClearance_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If

            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelpTip As New frmHelp

        With frmHelpTip
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            ' The name and status panels are filled only when the grid shows rows, because
            ' iDeliveryInstID and bInvoiceDone come from the current row.
            If grdDeliveryOrder.VisibleRowCount > 0 Then
                With .pnlName
                    .Text = grdDeliveryOrder.psProductNameNo
                End With

                With .pnlStatus1
                    If bInvoiceDone = True Then
                        .Text = clsEagle.譯句子("Item Invoiced")
                    Else
                        .Text = clsEagle.譯句子("Item not yet invoice")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't unclear if invoiced")
                End With


                With .pnlStatus2
                    ' Reports the same condition that sbrDataGuard uses to disable Unclear in
                    ' whole-order mode.
                    If clsEagle.查已開始(EagleClass.eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, EagleClass.eStarted.INVOICE) = True Then
                        .Text = clsEagle.譯句子("DO start Invoiced")
                    Else
                        .Text = clsEagle.譯句子("DO not yet invoice")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't unclear whole DO if DO start invoiced")

                End With

            End If
            .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region

#Region "                                   重新讀入資料庫"

    ''' <summary>
    ''' Reloads the grid for the selected customer, or for all with -1 when the customer is 0. It
    ''' then re-applies the delivery-number view so the reloaded grid matches the combo's current
    ''' selection.
    ''' </summary>
    Private Sub batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()
        '因在該設定下，fcbDeliveryNo已選到最一行

        With grdDeliveryOrder
            If fcbCustomerWithDelivery.SelectedValue = 0 Then
                'view all item without customer jobs
                .FindByCustomerID = -1
            Else
                '因view_grdDeliveryOrder沒有referentialID並會跳過其他customerID
                .FindByCustomerID = fcbCustomerWithDelivery.SelectedValue
            End If

            .LoadDeliveryOrder()

            '因.loaddeliveryorder會幫選按鈕更新之設定，fcbdeliveryno.selectedvalue不會作修改才要修改
            .ViewByDeliveryInstID = fcbDeliveryNo.SelectedValue

        End With
    End Sub

#End Region

#Region "                                   Button事件"

    ''' <summary>
    ''' Re-reads both combo lists from the database. It resets the customer to 0 within the current
    ''' field, shows all delivery numbers, reloads the grid, refreshes, and returns focus to the
    ''' customer combo for the next entry.
    ''' </summary>
    Private Sub btnNext_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        With fcbCustomerWithDelivery
            .LoadDataSet()
            If .SelectedIndex > 0 Then .SelectedIndex = 0

            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            .SelectedValue = 0
        End With

        With fcbDeliveryNo
            .LoadDataSet()
            .ViewByCustomerID = -1

        End With

        batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()

        '選何種資料
        sbrToText_DeliveryOrderGrid()
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        fcbCustomerWithDelivery.Focus()

    End Sub


    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If chkWholeDeliveryOrder.Checked = True Then
        End If
        ' Reloads the grid with the current customer and delivery filters, then re-derives the row
        ' variables and control states in the same order as the other handlers.
        batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()

        sbrToText_DeliveryOrderGrid()
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()

    End Sub

    Private Sub btnUnclear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnclear.Click
        If chkWholeDeliveryOrder.Checked = True Then
        End If
        ' Same reload-and-refresh chain as btnClear, so the button states are recomputed from
        ' freshly loaded rows.
        batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()

        sbrToText_DeliveryOrderGrid()
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()

    End Sub

    Private Sub btnUpdateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateAll.Click
        If grdDeliveryOrder.DataSet.HasChanges() Then
            dsModified = grdDeliveryOrder.DataSet.GetChanges(DataRowState.Modified)

            ' GetChanges returns Nothing when no rows are in the Modified state, so the message
            ' and the reload happen only when modified rows exist.
            If Not dsModified Is Nothing Then
                Try

                    For Each rwMf In dsModified.Tables("dtDeliveryOrder_CustomerOrder").Rows
                    Next


                    MsgBox("Update completed", , clsEagle.譯句子("Delivery Clearance"))

                    batReloadView_grdDeliveryOrderByCustomer_ViewDeliveryInst()
                    sbrToText_DeliveryOrderGrid()
                    bDataChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    fcbCustomerWithDelivery.Focus()

                Catch ex As Exception
                    ' On an exception only the message is shown. The grid is not reloaded, so
                    ' pending changes remain in the grid's DataSet.
                    MsgBox(ex.Message, , clsEagle.譯句子("Delivery Clearance"))
                End Try
            End If
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

#End Region


#Region "                               Datagrid和變數和控制項資料保護"


#Region "                               Datagrid儲存"

    ''' <summary>
    ''' The grid's TransferToVariable runs first, and its piDeliveryID, piDeliveryInstID and
    ''' pbInvoiceDone are then copied into form fields. bToTextSub brackets the copy so sbrDataGuard
    ''' ignores any call made meanwhile.
    ''' </summary>
    Private Sub sbrToText_DeliveryOrderGrid()

        '建立t-sql時可傳入文字而不用數字
        '因用使用者控制項之循環刷新法比重新逐個設定快些
        bToTextSub = True

        With grdDeliveryOrder
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Delivery Item: ")

            iDeliveryID = .piDeliveryID '本行供更新及刪除用
            iDeliveryInstID = .piDeliveryInstID 'fcbNo照儲存便是前程式所選定之貨單故本行是最正確
            bInvoiceDone = .pbInvoiceDone

        End With

        '完成後才可更新押貨採購單
        bToTextSub = False
    End Sub

#End Region

    ''' <summary>
    ''' Sets the enabled state from the grid rows, the invoice flag, the delivery selection and the
    ''' checkbox. Example: rows visible, not invoiced, delivery 0, row not cleared → field and
    ''' customer combos on, checkbox off, Clear on, Unclear off. No visible rows, or an invoiced row
    ''' → only the field and customer combos stay enabled.
    ''' </summary>
    Private Sub sbrDataGuard()

        If bToTextSub = False And bReset = False And bNotInitialize = True Then
            With grdDeliveryOrder
                If .VisibleRowCount > 0 And bInvoiceDone = False Then

                    fcbDeliveryNo.Enabled = True

                    ' Once a delivery number is chosen, the field and customer combos are locked
                    ' so the filters behind that selection cannot change.
                    If fcbDeliveryNo.SelectedValue > 0 Then
                        fcbFieldWithCustomer.Enabled = False
                        fcbCustomerWithDelivery.Enabled = False
                        chkWholeDeliveryOrder.Enabled = True

                        '假如不是點選whole delivery order
                        If chkWholeDeliveryOrder.Checked = False Then
                            '是該項目未清貨
                            If .pbDeliveryClear = False Then
                                btnClear.Enabled = True
                                btnUnclear.Enabled = False
                            Else
                                btnClear.Enabled = False
                                btnUnclear.Enabled = True
                            End If
                        Else
                            ' In whole-order mode Clear is always enabled. Unclear is enabled only
                            ' while 查已開始 reports that the instruction has not started invoicing.
                            btnClear.Enabled = True
                            If clsEagle.查已開始(EagleClass.eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, EagleClass.eStarted.INVOICE) = True Then
                                btnUnclear.Enabled = False

                            Else
                                btnUnclear.Enabled = True

                            End If
                        End If

                    Else
                        fcbFieldWithCustomer.Enabled = True
                        fcbCustomerWithDelivery.Enabled = True
                        chkWholeDeliveryOrder.Enabled = False

                        '是該項目未清貨
                        If .pbDeliveryClear = False Then
                            btnClear.Enabled = True
                            btnUnclear.Enabled = False
                        Else
                            btnClear.Enabled = False
                            btnUnclear.Enabled = True
                        End If

                    End If

                Else
                    fcbFieldWithCustomer.Enabled = True
                    fcbCustomerWithDelivery.Enabled = True
                    fcbDeliveryNo.Enabled = False
                    chkWholeDeliveryOrder.Enabled = False
                    btnClear.Enabled = False
                    btnUnclear.Enabled = False

                End If

            End With
        End If

    End Sub

#End Region

#End Region

End Class
