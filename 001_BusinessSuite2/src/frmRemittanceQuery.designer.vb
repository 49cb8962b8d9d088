<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemittanceQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblTransactPeriod As System.Windows.Forms.Label
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblTransactDateTill As System.Windows.Forms.Label
    Friend WithEvents lblTransactDateFrom As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtTransactNote As System.Windows.Forms.TextBox
    Friend WithEvents lblTransactNote As System.Windows.Forms.Label
    Friend WithEvents fcbAccountTypeWithAccount As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconAccount As System.Windows.Forms.CheckBox
    Friend WithEvents lblAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents fcbAccountWithTransact As FieldComboBox
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlTotalDebit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlTotalCredit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBalance As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents grdRemittance As RemittanceGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.fcbAccountWithTransact = New BusinessSuite2.FieldComboBox()
        Me.lblTransactDateTill = New System.Windows.Forms.Label()
        Me.lblTransactDateFrom = New System.Windows.Forms.Label()
        Me.lblTransactPeriod = New System.Windows.Forms.Label()
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker()
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.pcbPeriod = New RalleTro.PeriodComboBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkDisconAccount = New System.Windows.Forms.CheckBox()
        Me.txtTransactNote = New System.Windows.Forms.TextBox()
        Me.lblTransactNote = New System.Windows.Forms.Label()
        Me.fcbAccountTypeWithAccount = New BusinessSuite2.FieldComboBox()
        Me.lblAccountTypeName = New System.Windows.Forms.Label()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barInfo = New System.Windows.Forms.StatusBar()
        Me.pnlTotalDebit = New System.Windows.Forms.StatusBarPanel()
        Me.pnlTotalCredit = New System.Windows.Forms.StatusBarPanel()
        Me.pnlBalance = New System.Windows.Forms.StatusBarPanel()
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.grdRemittance = New BusinessSuite2.RemittanceGrid()
        CType(Me.pnlTotalDebit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTotalCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRemittance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(160, 520)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(280, 16)
        Me.lblAccount.TabIndex = 80
        Me.lblAccount.Text = "Account"
        '
        'fcbAccountWithTransact
        '
        Me.fcbAccountWithTransact.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbAccountWithTransact.BackColor = System.Drawing.SystemColors.Window
        Me.fcbAccountWithTransact.DisplayMember = "AccountCodeNo"
        Me.fcbAccountWithTransact.ForeColor = System.Drawing.Color.Blue
        Me.fcbAccountWithTransact.Location = New System.Drawing.Point(160, 536)
        Me.fcbAccountWithTransact.Mandatory = False
        Me.fcbAccountWithTransact.MaxDropDownItems = 20
        Me.fcbAccountWithTransact.MaxLength = 120
        Me.fcbAccountWithTransact.Name = "fcbAccountWithTransact"
        Me.fcbAccountWithTransact.Size = New System.Drawing.Size(280, 21)
        Me.fcbAccountWithTransact.TabIndex = 1
        Me.fcbAccountWithTransact.ValueMember = "AccountID"
        Me.fcbAccountWithTransact.Word = Nothing
        '
        'lblTransactDateTill
        '
        Me.lblTransactDateTill.Location = New System.Drawing.Point(544, 560)
        Me.lblTransactDateTill.Name = "lblTransactDateTill"
        Me.lblTransactDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblTransactDateTill.TabIndex = 153
        Me.lblTransactDateTill.Text = "Trn. Date Till"
        '
        'lblTransactDateFrom
        '
        Me.lblTransactDateFrom.Location = New System.Drawing.Point(448, 560)
        Me.lblTransactDateFrom.Name = "lblTransactDateFrom"
        Me.lblTransactDateFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblTransactDateFrom.TabIndex = 152
        Me.lblTransactDateFrom.Text = "Trn. Date From"
        '
        'lblTransactPeriod
        '
        Me.lblTransactPeriod.Location = New System.Drawing.Point(448, 520)
        Me.lblTransactPeriod.Name = "lblTransactPeriod"
        Me.lblTransactPeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblTransactPeriod.TabIndex = 151
        Me.lblTransactPeriod.Text = "Transaction Period"
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(544, 576)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 5
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(448, 576)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 4
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(448, 536)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbPeriod.TabIndex = 3
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        '
        'chkDisconAccount
        '
        Me.chkDisconAccount.Location = New System.Drawing.Point(160, 568)
        Me.chkDisconAccount.Name = "chkDisconAccount"
        Me.chkDisconAccount.Size = New System.Drawing.Size(96, 17)
        Me.chkDisconAccount.TabIndex = 2
        Me.chkDisconAccount.Text = "Discontinued"
        '
        'txtTransactNote
        '
        Me.txtTransactNote.Location = New System.Drawing.Point(640, 536)
        Me.txtTransactNote.MaxLength = 1000
        Me.txtTransactNote.Multiline = True
        Me.txtTransactNote.Name = "txtTransactNote"
        Me.txtTransactNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTransactNote.Size = New System.Drawing.Size(280, 64)
        Me.txtTransactNote.TabIndex = 6
        '
        'lblTransactNote
        '
        Me.lblTransactNote.Location = New System.Drawing.Point(640, 520)
        Me.lblTransactNote.Name = "lblTransactNote"
        Me.lblTransactNote.Size = New System.Drawing.Size(280, 16)
        Me.lblTransactNote.TabIndex = 159
        Me.lblTransactNote.Text = "Note"
        '
        'fcbAccountTypeWithAccount
        '
        Me.fcbAccountTypeWithAccount.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbAccountTypeWithAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbAccountTypeWithAccount.DisplayMember = "AccountTypeName"
        Me.fcbAccountTypeWithAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbAccountTypeWithAccount.Location = New System.Drawing.Point(8, 536)
        Me.fcbAccountTypeWithAccount.Mandatory = False
        Me.fcbAccountTypeWithAccount.MaxDropDownItems = 20
        Me.fcbAccountTypeWithAccount.MaxLength = 50
        Me.fcbAccountTypeWithAccount.Name = "fcbAccountTypeWithAccount"
        Me.fcbAccountTypeWithAccount.Size = New System.Drawing.Size(144, 21)
        Me.fcbAccountTypeWithAccount.TabIndex = 0
        Me.fcbAccountTypeWithAccount.ValueMember = "AccountTypeID"
        Me.fcbAccountTypeWithAccount.Word = Nothing
        '
        'lblAccountTypeName
        '
        Me.lblAccountTypeName.Location = New System.Drawing.Point(8, 520)
        Me.lblAccountTypeName.Name = "lblAccountTypeName"
        Me.lblAccountTypeName.Size = New System.Drawing.Size(144, 16)
        Me.lblAccountTypeName.TabIndex = 160
        Me.lblAccountTypeName.Text = "Account Type"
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
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlTotalDebit, Me.pnlTotalCredit, Me.pnlBalance, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 202
        Me.barInfo.Text = "Info"
        '
        'pnlTotalDebit
        '
        Me.pnlTotalDebit.Name = "pnlTotalDebit"
        Me.pnlTotalDebit.Width = 250
        '
        'pnlTotalCredit
        '
        Me.pnlTotalCredit.Name = "pnlTotalCredit"
        Me.pnlTotalCredit.Width = 250
        '
        'pnlBalance
        '
        Me.pnlBalance.Name = "pnlBalance"
        Me.pnlBalance.Width = 250
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Width = 241
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(928, 536)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 7
        Me.btnReset.Text = "&Reset"
        '
        'grdRemittance
        '
        Me.grdRemittance.CaptionText = "Transaction / Remittance"
        Me.grdRemittance.DataMember = ""
        Me.grdRemittance.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRemittance.Location = New System.Drawing.Point(8, 8)
        Me.grdRemittance.Name = "grdRemittance"
        Me.grdRemittance.ReadOnly = True
        Me.grdRemittance.ShowColumn = BusinessSuite2.RemittanceGrid.eGridStyle.Remittance_Auto
        Me.grdRemittance.Size = New System.Drawing.Size(992, 512)
        Me.grdRemittance.SortBy = BusinessSuite2.RemittanceGrid.eSortOrder.TransactDateID
        Me.grdRemittance.TabIndex = 204
        '
        'frmRemittanceQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.grdRemittance)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.fcbAccountTypeWithAccount)
        Me.Controls.Add(Me.lblAccountTypeName)
        Me.Controls.Add(Me.lblTransactNote)
        Me.Controls.Add(Me.txtTransactNote)
        Me.Controls.Add(Me.chkDisconAccount)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblTransactDateTill)
        Me.Controls.Add(Me.lblTransactDateFrom)
        Me.Controls.Add(Me.lblTransactPeriod)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.fcbAccountWithTransact)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmRemittanceQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transaction / Remittance Query"
        CType(Me.pnlTotalDebit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTotalCredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRemittance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
