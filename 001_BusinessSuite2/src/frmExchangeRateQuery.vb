' Shows exchange rates for every currency as at one date in grdCurrencyForex, and the rate history
' of the selected currency over a date range in grdForexHistory. Load copies connection and format
' settings from mdiBusinessSuite2, loads the rate grid, takes its current currency into
' iCurrencyID, then fills the history grid from that ID and the two date pickers. The flags
' bNotInitialize, bReset and bPeriodChange stop the change handlers from reloading while code, not
' the user, is setting the pickers. bCellChange lets CurrentCellChanged and MouseUp handle one
' grid selection only once.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class frmExchangeRateQuery

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Set only from grdCurrencyForex.piCurrencyID in sbrToText_CurrencyForexGrid, and used as the
    ''' history grid's currency filter, where 0 becomes -2.
    ''' </summary>
    Private iCurrencyID As Integer
    ''' <summary>
    ''' Stays False until the end of Load, so the ValueChanged events raised while Load sets the
    ''' pickers are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bPeriodChange As Boolean
    Private bFieldSelect As Boolean
    Private bCategorySelect As Boolean
    Private bCellChange As Boolean
    Private bReset As Boolean

    Private ctlForm As Control
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Puts the current currency ID in the title bar, only when mdiBusinessSuite2.DESIGN is set.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "CurID: " & iCurrencyID.ToString
        End If
    End Sub

    ''' <summary>
    ''' Must run before any grid loads, because both helper objects get their server and login
    ''' settings here. The picker assignments below come before bNotInitialize is set, so they start
    ''' no reload.
    ''' </summary>
    Private Sub sbrApplyOption()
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

        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

    End Sub

    ''' <summary>
    ''' Gives each grid its column style, sort order, initial filter and translated caption. The
    ''' rate grid starts as at Today, and the history grid starts on the data period's start and end
    ''' dates.
    ''' </summary>
    Private Sub sbrApplyConfig()

        Me.dteRateAsAt.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        Me.dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        Me.dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With grdCurrencyForex
            .ShowColumn = CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
            .SortBy = CurrencyForexGrid.eSortOrder.CurrencyID
            .FindByRateAsAt = Today
            .CaptionText = clsEagle.譯句子("Exchange Rate: ")
            .ShowColumn = CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
        End With

        With grdForexHistory
            .ShowColumn = CurrencyForexGrid.eGridStyle.ForexHistory_Auto
            .SortBy = CurrencyForexGrid.eSortOrder.RateWEFrom
            .FindFromRateWEFrom = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillRateWEFrom = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindOrLastRate = True
            .CaptionText = clsEagle.譯句子("Rate History: ")
            .ShowColumn = CurrencyForexGrid.eGridStyle.ForexHistory_Auto
        End With

    End Sub

    'sub routine to control setting
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    'sub routine to scan all controls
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

    ''' <summary>
    ''' The order matters: settings first, then grid setup, then the rate grid load, so that
    ''' sbrToText_CurrencyForexGrid sets iCurrencyID before the history reload filters by it.
    ''' </summary>
    Private Sub frmExchangeRateQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        With grdCurrencyForex
            .LoadCurrencyForex()
        End With
        sbrToText_CurrencyForexGrid()
        batReload_grdForexHistoryByPeriodCurrency()

        With clsEagle
            ' Reads currency 0 and shows its name and symbol as the local currency.
            .讀貨幣(0)
            pnlCurrency.Text = "Local currency: " & .psCurrencyName & " (" & .psSymbol & ")"
        End With

        bNotInitialize = True
        sbrVariable()
    End Sub

    Private Sub frmExchangeRateQuery_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's name off the shared list of open forms, so it can be opened again.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Runs only when the grid's NotLoadDataSet is True. Setting bCellChange makes the MouseUp that
    ''' follows skip a second reload for the same selection.
    ''' </summary>
    Private Sub grdCurrencyForex_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrencyForex.CurrentCellChanged
        If Me.grdCurrencyForex.NotLoadDataSet Then

            '如果啱啱載入資料之後, 頭一件做嗰件就係"轉移變數資料"
            'cell_currentcellchange 事件就會被觸發
            'cell_mouseup 事件亦會被觸發
            bCellChange = True

            sbrToText_CurrencyForexGrid()
            batReload_grdForexHistoryByPeriodCurrency()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Catches clicks and scrolling that move the grid without raising CurrentCellChanged. It
    ''' always clears the flag, so the next MouseUp is handled again.
    ''' </summary>
    Private Sub grdCurrencyForex_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCurrencyForex.MouseUp
        If Not bCellChange Then
            '如果係撳GRID/滾呀滾 去搵新資料, 轉至新位置
            'cell_currentcellchange 事件唔會被觸發
            'cell_mouseup 事件會被觸發
            sbrToText_CurrencyForexGrid()
            batReload_grdForexHistoryByPeriodCurrency()
            sbrVariable()
        End If

        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears a flag that no MouseUp consumed, so it cannot suppress a later click.
    ''' </summary>
    Private Sub grdCurrencyForex_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrencyForex.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Reloads the rate grid as at the picked day, with the time part dropped. Then it refreshes
    ''' the selected currency and its history, since the current row may now be different.
    ''' </summary>
    Private Sub dteRateAsAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteRateAsAt.ValueChanged
        If bNotInitialize And Not bReset Then
            With grdCurrencyForex
                .FindByRateAsAt = dteRateAsAt.Value.Date
                .LoadCurrencyForex()
            End With
            sbrToText_CurrencyForexGrid()
            batReload_grdForexHistoryByPeriodCurrency()
        End If
    End Sub

    ''' <summary>
    ''' bPeriodChange keeps the two date handlers from clamping and reloading on each assignment.
    ''' For example, when moving from 1–31 Jan to 1–31 Mar, setting From to 1 Mar would otherwise
    ''' push Till to 1 Mar and reload twice. Here there is one reload at the end.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            batReload_grdForexHistoryByPeriodCurrency()
            bPeriodChange = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than Till by moving the other picker. For example, From set to 10 Feb
    ''' while Till is 5 Feb moves Till to 10 Feb. That assignment enters this handler again for
    ''' Till, finds the range valid, and reloads before the outer call reloads too.
    ''' </summary>
    Private Sub dteDateFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then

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

            batReload_grdForexHistoryByPeriodCurrency()
        End If
    End Sub

    ''' <summary>
    ''' When the label dialog returns new text, the affected controls are translated. For a reverse
    ''' change, the grids' column styles are reapplied and the whole form is translated again. The
    ''' dialog is disposed either way.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNewLabel As New frmChangeLabel
        With frmNewLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdCurrencyForex.ShowColumn = CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
                    grdForexHistory.ShowColumn = CurrencyForexGrid.eGridStyle.ForexHistory_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Loads the help title and note stored under this form's name into a modal help dialog.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNewHelp As New frmHelp
        With frmNewHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    '================================================================================================================================================================
    '以下所形成爲個新SUB
    Private Sub batReload_grdForexHistoryByPeriodCurrency()
        With grdForexHistory
            .FindFromRateWEFrom = dteDateFrom.Value.Date
            .FindTillRateWEFrom = dteDateTill.Value.Date
            If iCurrencyID = 0 Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = iCurrencyID
            End If
            .LoadCurrencyForex()

            'set current cell at NEW SQL CLAUSE(最下面)
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = .RowCount - 1
            End If

            'transfer to variable
            .TransferToVariable()
        End With

    End Sub
    '================================================================================================================================================================

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' bReset blocks all three change handlers while the rate date, period and range are
        ' restored. One history reload at the end then uses the refreshed iCurrencyID.
        bReset = True

        dteRateAsAt.Value = Today
        With grdCurrencyForex
            .FindByRateAsAt = Today
            .LoadCurrencyForex()
        End With
        sbrToText_CurrencyForexGrid()

        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        batReload_grdForexHistoryByPeriodCurrency()
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the rate grid's current row into its variables, keeps its currency ID for the history
    ''' filter, and titles the history grid with that currency's name.
    ''' </summary>
    Private Sub sbrToText_CurrencyForexGrid()
        With grdCurrencyForex
            .TransferToVariable()
            iCurrencyID = .piCurrencyID
        End With

        With grdForexHistory
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("History for ") & grdCurrencyForex.psCurrencyName
        End With
    End Sub

End Class
