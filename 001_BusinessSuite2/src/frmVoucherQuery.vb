Option Strict Off
Option Explicit On

Imports NebulaClassLibrary

Public Class frmVoucherQuery
    Inherits System.Windows.Forms.Form

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClass
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' Set True only at the end of the Load handler, and every grid, radio, period and date handler
    ''' checks it, so the events raised while Load fills the controls do not reload the grid before
    ''' the form is ready.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' bPeriodChange stops the date pickers' handler from reloading while the period handler sets
    ''' both pickers; bCellChange records that CurrentCellChanged already refreshed the text boxes,
    ''' so the MouseUp that follows does not refresh them again.
    ''' </summary>
    Dim bPeriodChange, bCellChange As Boolean
    ''' <summary>
    ''' When True, the period and date handlers do nothing; nothing in this class sets it.
    ''' </summary>
    Dim bReset As Boolean

    Dim ctlForm, ctlContainer As Control
    Dim MDI As New mdiBusinessSuite2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Copies the MDI form's connection, data-directory, translation and help-tip settings into
    ''' both helper objects, then fills the period list, selects the current data period and sets
    ''' the pickers to that period's start and end dates; bNotInitialize is still False here, so
    ''' these changes do not trigger reloads.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME  'Save 某人的 Eagle Server Name
            .Database = mdiBusinessSuite2.DATABASE   'Save 某人的 Database
            .UserID = mdiBusinessSuite2.USER_ID            'Save 某人的 User ID
            .Password = mdiBusinessSuite2.PASSWORD          'Save 某人的 Password
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME  'Save 某人的 Eagle Server Name
            .Database = mdiBusinessSuite2.DATABASE   'Save 某人的 Database
            .UserID = mdiBusinessSuite2.USER_ID            'Save 某人的 User ID
            .Password = mdiBusinessSuite2.PASSWORD          'Save 某人的 Password
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' Sets the date format and the grid's first query: the current organization and data period,
    ''' ordered by voucher date, with contra set to No and receipts as the type, plus a translated
    ''' caption.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With grdVoucher
            .ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
            .FindByVoucherOrgID = mdiBusinessSuite2.ORGANIZATION_ID
            .SortBy = VoucherGrid.eSortOrder.VoucherDate
            .AllowSorting = False
            .FindByVoucherID = -3
            .FindFromVoucherDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillVoucherDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindByContra = VoucherGrid.eBoolean.No
            .FindByVoucherType = VoucherGrid.eVoucherType.RECEIPT
            .CaptionText = clsEagle.譯句子("Receipt / Payment Voucher: ")
            .ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Gives the control a translated tooltip looked up from this form's name and the control's
    ''' name, then recurses into its children only if the control's exact runtime type appears in
    ''' clsMDI.ContainerType; a type derived from a listed one is not descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then

                For Each ctlContainer In .Controls

                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The order matters: settings first, then the grid query, tooltips and translation, one grid
    ''' load, and only then bNotInitialize is set, so the first load happens exactly once.
    ''' </summary>
    Private Sub frmVoucherQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        batReload_grdVoucherByPeriod()

        bNotInitialize = True
        sbrToText_VoucherGrid()
        sbrVariable()
    End Sub

    Private Sub frmVoucherQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops this form's name from the shared open-form list when it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub grdReceipt_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVoucher.CurrentCellChanged
        ' Responds only after initialization and only while the grid's NotLoadDataSet is True.
        If grdVoucher.NotLoadDataSet And bNotInitialize = True Then
            bCellChange = True
            sbrToText_VoucherGrid()
            sbrVariable()
        End If
    End Sub

    Private Sub grdReceipt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdVoucher.MouseUp
        ' A click that moved to a new cell has already been handled by CurrentCellChanged, so only
        ' a click on the same cell refreshes here; the flag is then cleared for the next click.
        If bCellChange = False Then
            sbrToText_VoucherGrid()
            sbrVariable()
        End If
        bCellChange = False

    End Sub

    Private Sub grdReceipt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVoucher.Leave
        ' Clears the flag on leaving the grid so that a stale True cannot swallow the next click's
        ' refresh.
        bCellChange = False
    End Sub


    Private Sub radVoucherType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radReceipt.CheckedChanged, radPaymentVoucher.CheckedChanged
        If bNotInitialize = True Then
            batReload_grdVoucherByPeriod()
            sbrToText_VoucherGrid()
            sbrVariable()
        End If
    End Sub
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize = True And bReset = False Then
            bPeriodChange = True
            ' bPeriodChange is raised while both pickers take the period's range, so their
            ' ValueChanged handler skips its reloads and the grid reloads once below.
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            batReload_grdVoucherByPeriod()
            sbrToText_VoucherGrid()
            bPeriodChange = False
            sbrVariable()

        End If
    End Sub

    Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize = True And bPeriodChange = False And bReset = False Then
            ' Keeps From no later than Till by moving the other picker. For example, if From is
            ' moved to the 20th while Till is the 15th, Till becomes the 20th. That assignment
            ' raises this handler again for dteDateTill, which finds the dates in order and
            ' reloads, and then the outer call reloads as well.
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If
            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            batReload_grdVoucherByPeriod()
            sbrToText_VoucherGrid()
            sbrVariable()

        End If
    End Sub
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means nothing was changed, so nothing is applied.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET           ' Load saved translate dataset
                ' When rbReverse is set, the grid columns are rebuilt and the whole form is
                ' translated again from the saved dataset.
                If .rbReverse = True Then
                    grdVoucher.ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If

            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            ' Loads this form's own help entry into psHelpTipTitle and psHelpTipNote before they
            ' are shown.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the date range and voucher type from the controls, reloads the grid, moves to the last
    ''' row when any rows are visible, and calls TransferToVariable so the row's values are ready
    ''' for sbrToText_VoucherGrid.
    ''' </summary>
    Private Sub batReload_grdVoucherByPeriod()
        With grdVoucher
            .FindFromVoucherDate = dteDateFrom.Value.Date
            .FindTillVoucherDate = dteDateTill.Value.Date
            If radReceipt.Checked Then .FindByVoucherType = VoucherGrid.eVoucherType.RECEIPT
            If radPaymentVoucher.Checked Then .FindByVoucherType = VoucherGrid.eVoucherType.PAYMENT_VOUCHER
            .LoadVoucher()

            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1

            .TransferToVariable()
        End With

    End Sub

    ''' <summary>
    ''' Copies the current grid row's description and note into the text boxes.
    ''' </summary>
    Private Sub sbrToText_VoucherGrid()

        With grdVoucher
            .TransferToVariable()
            txtTransactDescription.Text = .psTransactDescription
            txtVoucherNote.Text = .ptTransactVoucherNote
        End With
    End Sub

End Class
