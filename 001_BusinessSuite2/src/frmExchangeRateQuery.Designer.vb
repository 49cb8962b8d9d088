Partial Class frmExchangeRateQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdCurrencyForex As CurrencyForexGrid
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents lblForexDateTill As System.Windows.Forms.Label
    Friend WithEvents lblForexDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblForexPeriod As System.Windows.Forms.Label
    Friend WithEvents dteRateAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblRateAsAt As System.Windows.Forms.Label
    Friend WithEvents grdForexHistory As CurrencyForexGrid
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblForexDateTill = New System.Windows.Forms.Label
        Me.lblForexDateFrom = New System.Windows.Forms.Label
        Me.lblForexPeriod = New System.Windows.Forms.Label
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker
        Me.pcbPeriod = New RalleTro.PeriodComboBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.grdCurrencyForex = New BusinessSuite2.CurrencyForexGrid
        Me.btnReset = New System.Windows.Forms.Button
        Me.dteRateAsAt = New System.Windows.Forms.DateTimePicker
        Me.lblRateAsAt = New System.Windows.Forms.Label
        Me.grdForexHistory = New BusinessSuite2.CurrencyForexGrid
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        CType(Me.grdCurrencyForex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdForexHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblForexDateTill
        '
        Me.lblForexDateTill.Location = New System.Drawing.Point(376, 312)
        Me.lblForexDateTill.Name = "lblForexDateTill"
        Me.lblForexDateTill.Size = New System.Drawing.Size(80, 16)
        Me.lblForexDateTill.TabIndex = 153
        Me.lblForexDateTill.Text = "Eff. Date Till"
        '
        'lblForexDateFrom
        '
        Me.lblForexDateFrom.Location = New System.Drawing.Point(280, 312)
        Me.lblForexDateFrom.Name = "lblForexDateFrom"
        Me.lblForexDateFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblForexDateFrom.TabIndex = 152
        Me.lblForexDateFrom.Text = "Eff. Date From"
        '
        'lblForexPeriod
        '
        Me.lblForexPeriod.Location = New System.Drawing.Point(280, 272)
        Me.lblForexPeriod.Name = "lblForexPeriod"
        Me.lblForexPeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblForexPeriod.TabIndex = 151
        Me.lblForexPeriod.Text = "Effective Period"
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(376, 328)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 3
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(280, 328)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 2
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(280, 288)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbPeriod.TabIndex = 1
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(448, 424)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        '
        'grdCurrencyForex
        '
        Me.grdCurrencyForex.CaptionText = "Currency Forex"
        Me.grdCurrencyForex.DataMember = ""
        Me.grdCurrencyForex.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCurrencyForex.Location = New System.Drawing.Point(8, 8)
        Me.grdCurrencyForex.Name = "grdCurrencyForex"
        Me.grdCurrencyForex.ReadOnly = True
        Me.grdCurrencyForex.ShowColumn = BusinessSuite2.CurrencyForexGrid.eGridStyle.CurrencyForex_Auto
        Me.grdCurrencyForex.Size = New System.Drawing.Size(512, 216)
        Me.grdCurrencyForex.SortBy = BusinessSuite2.CurrencyForexGrid.eSortOrder.CurrencyID
        Me.grdCurrencyForex.TabIndex = 156
        Me.grdCurrencyForex.TabStop = False
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(368, 424)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 4
        Me.btnReset.Text = "&Reset"
        '
        'dteRateAsAt
        '
        Me.dteRateAsAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteRateAsAt.Location = New System.Drawing.Point(280, 248)
        Me.dteRateAsAt.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteRateAsAt.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteRateAsAt.Name = "dteRateAsAt"
        Me.dteRateAsAt.Size = New System.Drawing.Size(88, 20)
        Me.dteRateAsAt.TabIndex = 0
        '
        'lblRateAsAt
        '
        Me.lblRateAsAt.Location = New System.Drawing.Point(280, 232)
        Me.lblRateAsAt.Name = "lblRateAsAt"
        Me.lblRateAsAt.Size = New System.Drawing.Size(88, 16)
        Me.lblRateAsAt.TabIndex = 160
        Me.lblRateAsAt.Text = "Rate as at"
        '
        'grdForexHistory
        '
        Me.grdForexHistory.CaptionText = "Currency Forex"
        Me.grdForexHistory.DataMember = ""
        Me.grdForexHistory.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdForexHistory.Location = New System.Drawing.Point(8, 232)
        Me.grdForexHistory.Name = "grdForexHistory"
        Me.grdForexHistory.ReadOnly = True
        Me.grdForexHistory.ShowColumn = BusinessSuite2.CurrencyForexGrid.eGridStyle.ForexHistory_Auto
        Me.grdForexHistory.Size = New System.Drawing.Size(256, 224)
        Me.grdForexHistory.SortBy = BusinessSuite2.CurrencyForexGrid.eSortOrder.CurrencyID
        Me.grdForexHistory.TabIndex = 161
        Me.grdForexHistory.TabStop = False
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        '
        'cmnChangeLabel
        '
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        '
        'cmnHelp
        '
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        Me.cmnHelp.Visible = False
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 456)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(528, 22)
        Me.barInfo.TabIndex = 203
        Me.barInfo.Text = "Info"
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCurrency.Width = 512
        '
        'frmExchangeRateQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 478)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.grdForexHistory)
        Me.Controls.Add(Me.lblRateAsAt)
        Me.Controls.Add(Me.dteRateAsAt)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.grdCurrencyForex)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblForexDateTill)
        Me.Controls.Add(Me.lblForexDateFrom)
        Me.Controls.Add(Me.lblForexPeriod)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.pcbPeriod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmExchangeRateQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exchange Rate Query"
        CType(Me.grdCurrencyForex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdForexHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
