' A Windows Forms editor for payment methods, kept in step with a PaymentGrid that lists the
' stored records. Picking a grid row copies that record into the edit controls through
' sbrToText_PaymentGrid. Edits set bDataChanged, and sbrDataGuard then enables or disables the
' Add, Correct and Delete buttons. Those buttons call clsEagle to write the record, reload the
' grid and refresh the controls. The flags bNotInitialize, bToTextSub, bReset and bCellChange keep
' event handlers from firing during load, during programmatic updates or twice for one click.
Imports BusinessSuite2.mdiBusinessSuite2
Public Class frmPayment
     Inherits System.Windows.Forms.Form

     Dim clsEagle As New EagleClass
     Dim clsNebula As New NebulaClassLibrary.NebulaClass
     Dim clsMDI As New clsMDIClass
#Region " Windows Form Designer generated code "

     Public Sub New()
          MyBase.New()

          'This call is required by the Windows Form Designer.
          InitializeComponent()

     End Sub

#End Region


     ''' <summary>
     ''' Holds the ID of the record shown in the edit controls. batReset sets it to -1, and
     ''' sbrDataGuard treats any value of 0 or less as a new, unsaved entry.
     ''' </summary>
     Dim iPaymentID As Integer

     ''' <summary>
     ''' Stays False until the first grid load in Form_Load is done, so change events raised while
     ''' the form is being built are ignored.
     ''' </summary>
     Dim bNotInitialize As Boolean
     Dim bCellChange As Boolean
     Dim bReset As Boolean
     Dim bToTextSub As Boolean
     Dim bDataChanged As Boolean
     Dim mbrOkCancel As MsgBoxResult
     Dim mbrYesNo As MsgBoxResult

     Dim ctlForm, ctlContainer As Control

     Dim MDI As New mdiBusinessSuite2
     ''' <summary>
     ''' Shows the current payment ID in the title bar, but only when DESIGN is set.
     ''' </summary>
     Private Sub sbrVariable()
          If DESIGN Then
               Text = "PayID:" & iPaymentID
          End If
     End Sub

     ''' <summary>
     ''' Connection settings must be set on clsEagle before it is queried for the nudPaymentCharge
     ''' options, which are read per ORGANIZATION_ID.
     ''' </summary>
     Private Sub sbrApplyOption()
          With clsEagle
               .ServerName = SERVER_NAME
               .Database = DATABASE
               .UserID = USER_ID
               .Password = PASSWORD
               .Translate = TRANSLATE_DATASET
               .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
               With Me.nudPaymentCharge
                    .Enabled = clsEagle.取選擇值("chkProductCharge", ORGANIZATION_ID)
                    .Value = clsEagle.取選擇值("nudCharge", ORGANIZATION_ID)
                    .Increment = clsEagle.取選擇值("nudChargeStep", ORGANIZATION_ID)
                    .DecimalPlaces = DECIMAL_PERCENT
               End With
          End With

          With clsMDI
               .ServerName = SERVER_NAME
               .Database = DATABASE
               .UserID = USER_ID
               .Password = PASSWORD
               .HelpTipDataSet = HELPTIP_DATASET
          End With

     End Sub

     Private Sub sbrApplyConfig()
          With Me.grdPayment
               .ShowColumn = PaymentGrid.eGridStyle.FullList_Auto
          End With
     End Sub


     Private Sub sbrControlSetting()
          For Each ctlForm In Me.Controls
               sbrScanControl(ctlForm)
          Next
     End Sub

     ''' <summary>
     ''' Gives each control a tooltip from clsMDI.載幫助, keyed by the form name and the control name.
     ''' It recurses into any control whose type is listed in clsMDI.ContainerType, so controls
     ''' nested in panels or group boxes also get tooltips.
     ''' </summary>
     Private Sub sbrScanControl(ByVal ctlAllControl As Control)
          With ctlAllControl
               ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))

               If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                    For Each ctlContainer In .Controls
                         sbrScanControl(ctlContainer)
                    Next
               End If
          End With
     End Sub

     ''' <summary>
     ''' The order matters here. Options and grid configuration come first, then the grid is loaded
     ''' while bNotInitialize is still False, so CurrentCellChanged does nothing. Only then is the
     ''' first row copied into the controls and the button states set.
     ''' </summary>
     Private Sub frmPaymentMethodEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
          sbrApplyOption()
          sbrApplyConfig()
          If SHOW_TOOL_TIP Then sbrControlSetting()

          With clsMDI
               .翻譯表格所有物件(Me, TRANSLATE_DATASET)
          End With

          With grdPayment
               .LoadPayment()
          End With
          bNotInitialize = True


          sbrToText_PaymentGrid()
          bDataChanged = False
          sbrDataGuard()
          sbrVariable()
          Me.txtPaymentMode.Focus()
     End Sub

     ''' <summary>
     ''' If there are unsaved edits and the user answers No, the close is cancelled and the form
     ''' name stays in FORM_OPEN_ARRAYLIST. In every other case the name is removed.
     ''' </summary>
     Private Sub frmPaymentMethodEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
          If bDataChanged Then
               mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
               If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
               Else
                    FORM_OPEN_ARRAYLIST.Remove(Me.Name)
               End If
          Else
               FORM_OPEN_ARRAYLIST.Remove(Me.Name)
          End If
     End Sub

     ''' <summary>
     ''' Refreshes the edit controls when the user moves to another cell, but not while the grid is
     ''' loading its dataset. bCellChange records that the refresh already happened, so the MouseUp
     ''' that follows does not repeat it.
     ''' </summary>
     Private Sub grdPayment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPayment.CurrentCellChanged
          If grdPayment.NotLoadDataSet And bNotInitialize Then
               bCellChange = True
               sbrToText_PaymentGrid()
               sbrDataGuard()
               sbrVariable()
          End If
     End Sub

     ''' <summary>
     ''' A click that lands on the cell already current raises no CurrentCellChanged event, so the
     ''' refresh is done here instead. The flag is then cleared for the next click.
     ''' </summary>
     Private Sub grdPayment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPayment.MouseUp
          If Not bCellChange Then
               sbrToText_PaymentGrid()
               sbrDataGuard()
               sbrVariable()
          End If
          bCellChange = False
     End Sub

     Private Sub grdPayment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPayment.Leave
          bCellChange = False
     End Sub

     ''' <summary>
     ''' One handler serves all five editable controls. It marks the record as changed only for
     ''' edits made by the user, not for values written by sbrToText_PaymentGrid or batReset.
     ''' </summary>
     Private Sub txtPaymentModeFee_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPaymentMode.TextChanged, txtPaymentNote.TextChanged, nudPaymentCharge.ValueChanged, nudPaymentTerm.ValueChanged, numPaymentFee.TextChanged
          If bNotInitialize And Not bReset And Not bToTextSub Then
               bDataChanged = True
               sbrDataGuard()
               sbrVariable()
          End If
     End Sub

     ''' <summary>
     ''' Reformats a valid number in the fee box into FORMAT_CURRENCY when focus leaves it. Text
     ''' that IsNumber rejects is left as typed.
     ''' </summary>
     Private Sub numPaymentFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPaymentFee.LostFocus
          If numPaymentFee.IsNumber Then numPaymentFee.Text = Format(CDec(numPaymentFee.Text), FORMAT_CURRENCY)
     End Sub


     Private Sub chkPaySameHQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
          If bNotInitialize Then
               With grdPayment
                    .LoadPayment()
               End With
               sbrToText_PaymentGrid()
               If Not bReset And Not bToTextSub Then
                    bDataChanged = True
               End If
               sbrDataGuard()
          End If
     End Sub

     ''' <summary>
     ''' Passes this form to the frmChangeLabel dialog. When the dialog returns new text, it is
     ''' applied to the affected controls. If rbReverse is set, the grid columns are rebuilt and the
     ''' whole form is passed through 翻譯表格所有物件 again.
     ''' </summary>
     Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
          Dim frmNewForm As New frmChangeLabel

          With frmNewForm
               .rfrmScannedForm = Me                       '先傳遞自己(也就是目前)的Form給它
               .ShowDialog()

               If Not (.rsNewText = "") Then
                    clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                    clsEagle.Translate = TRANSLATE_DATASET
                    If .rbReverse Then
                         grdPayment.ShowColumn = PaymentGrid.eGridStyle.FullList_Auto
                         clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                    End If

               End If
               ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
               ' here.
               .Dispose()
          End With
     End Sub

     Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
          Dim frmNewForm As New frmHelp

          With frmNewForm
               clsEagle.讀幫助((Me.Name), (Me.Name))

               .txtHelpTitle.Text = clsEagle.psHelpTipTitle
               .txtHelpNote.Text = clsEagle.psHelpTipNote

               ' After batReset, iPaymentID is -1, so the help panel shows a payment mode name
               ' only when a record is selected.
               If iPaymentID >= 0 Then
                    .pnlName.Text = grdPayment.psPaymentMode
               End If

               .ShowDialog()
               .Dispose()
          End With
     End Sub

#Region "控制項、元件的事件"


#End Region

#Region "Button事件"

     ''' <summary>
     ''' Clears the edit controls so a new entry can be typed. bReset stays True while the controls
     ''' are changed, so the TextChanged and ValueChanged handlers do not set bDataChanged or run
     ''' sbrDataGuard during the reset.
     ''' </summary>
     Private Sub batReset()
          bReset = True
          iPaymentID = -1

          numPaymentFee.Text = Format(0, FORMAT_CURRENCY)
          nudPaymentTerm.Value = 0
          nudPaymentCharge.Value = 0

          txtPaymentMode.ResetText()
          txtPaymentNote.ResetText()

          bDataChanged = False
          bReset = False
     End Sub

     Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
          batReset()
          sbrDataGuard()
          sbrVariable()
          Me.txtPaymentMode.Focus()
     End Sub

     ''' <summary>
     ''' The charge box shows a percentage, but the value is stored as a fraction: an entry of 5 is
     ''' passed as 0.05. After a successful add, the grid is reloaded and the last row is selected.
     ''' batReset then clears the controls so the form stays ready for another new entry.
     ''' </summary>
     Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
          clsEagle.增付款(Me.txtPaymentMode.Text, nudPaymentTerm.Value, CDec(Me.numPaymentFee.Text), nudPaymentCharge.Value / 100, Me.txtPaymentNote.Text, EagleClass.ePOP.ALL)

          If clsEagle.pbSuccess Then
               With grdPayment
                    .LoadPayment()
                    If .VisibleRowCount > 0 Then
                         .CurrentRowIndex = .RowCount - 1
                    End If
               End With
               batReset()

               sbrDataGuard()
               sbrVariable()
               grdPayment.Focus()
          End If
     End Sub

     ''' <summary>
     ''' Same conversion as in btnAdd. After saving, the row index is passed to clsNebula.修超出為正整數
     ''' together with the last valid index (RowCount - 1), and the result becomes the current row.
     ''' </summary>
     Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
          clsEagle.改付款(iPaymentID, Me.txtPaymentMode.Text, nudPaymentTerm.Value, CDec(Me.numPaymentFee.Text), nudPaymentCharge.Value / 100, Me.txtPaymentNote.Text, EagleClass.ePOP.ALL)
          If clsEagle.pbSuccess Then
               With grdPayment
                    .LoadPayment()
                    If .VisibleRowCount > 0 Then
                         .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
               End With

               sbrToText_PaymentGrid()

               bDataChanged = False
               sbrDataGuard()
               sbrVariable()

               grdPayment.Focus()
          End If
     End Sub

     ''' <summary>
     ''' Deletion is offered only when 查已使用 reports that this payment ID is not used in the PAYMENT
     ''' table check. Otherwise the user gets a message that refuses the delete.
     ''' </summary>
     Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
          With clsEagle
               If Not .查已使用(EagleClass.eTable.PAYMENT, iPaymentID) Then
                    mbrOkCancel = MsgBox("'" & grdPayment.psPaymentMode & .譯句子("’ will be deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Payment Method"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                         .刪付款(iPaymentID, EagleClass.ePOP.ALL)
                         If .pbSuccess Then
                              With grdPayment
                                   .LoadPayment()
                              End With

                              sbrToText_PaymentGrid()

                              bDataChanged = False
                              sbrDataGuard()
                              sbrVariable()

                              grdPayment.Focus()
                         End If
                    End If
               Else
                    MsgBox(.譯句子("Payment Mode '") & grdPayment.psPaymentMode & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Payment Method"))
               End If
          End With
     End Sub

     Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
          Me.Close()
     End Sub

#End Region

#Region "輸出至螢幕的副程式"

     ''' <summary>
     ''' Pulls the grid's current row into the psPaymentMode, piPaymentID and related properties,
     ''' then writes them into the controls. bToTextSub is True during this, so the change handlers
     ''' ignore the writes.
     ''' </summary>
     Private Sub sbrToText_PaymentGrid()
          Dim cPaymentCharge As Decimal

          bToTextSub = True

          With grdPayment
               .TransferToVariable()
               .CaptionText = clsEagle.譯句子("Payment Mode: ") + .psPaymentMode
               iPaymentID = .piPaymentID
               Me.txtPaymentMode.Text = .psPaymentMode
               Me.nudPaymentTerm.Text = 0
               Me.nudPaymentTerm.Value = CDec(grdPayment.piPaymentTerm)
               Me.numPaymentFee.Text = Format(.pmPaymentFee, FORMAT_CURRENCY)

               ' Turns the stored fraction back into a percentage for display: 0.05 becomes 5.
               cPaymentCharge = grdPayment.pcPaymentCharge * 100
               Me.nudPaymentCharge.Text = 0
               Me.nudPaymentCharge.Value = cPaymentCharge
               Me.txtPaymentNote.Text = .ptPaymentNote
          End With

          bDataChanged = False
          bToTextSub = False
     End Sub

#End Region

#Region "副程式"

     '資料是否有問題
     Private Function fxDataError() As Boolean
          ' Returns True when the payment mode is blank or only spaces, or when the fee, term or
          ' charge control reports an error.
          If Trim(txtPaymentMode.Text) = "" Or numPaymentFee.IsError Or nudPaymentTerm.IsError Or nudPaymentCharge.IsError Then
               Return True
          Else
               Return False
          End If
     End Function

     '資料保護,某資料,如沒資料也不可按新增按鈕
     Private Sub sbrDataGuard()
          ' Does nothing during a grid-to-control copy, during a reset or before the form has
          ' finished loading. Callers therefore run it after those phases end.
          If Not bToTextSub And Not bReset And bNotInitialize Then
               ' In new-entry mode only Add can be enabled, and only when the data is valid. For
               ' an existing record, Add is disabled, Delete is enabled, and Correct needs valid
               ' data.
               If iPaymentID <= 0 Then
                    If fxDataError() Then
                         btnAdd.Enabled = False
                    Else
                         btnAdd.Enabled = True
                    End If
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
               Else
                    btnAdd.Enabled = False
                    If fxDataError() Then
                         btnCorrect.Enabled = False
                    Else
                         btnCorrect.Enabled = True
                    End If
                    btnDelete.Enabled = True
               End If
          End If
     End Sub

#End Region

End Class
