<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrencyConverter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fcbFromSymbol As FieldComboBox
    Friend WithEvents fcbToSymbol As FieldComboBox
    Friend WithEvents numConvertAmount As RalleTro.NumberBox
    Friend WithEvents numToAmount As RalleTro.NumberBox
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblConvertFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblRateAsAt As System.Windows.Forms.Label
    Friend WithEvents dteRateAsAt As System.Windows.Forms.DateTimePicker

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fcbFromSymbol = New FieldComboBox()
        Me.fcbToSymbol = New FieldComboBox()
        Me.numConvertAmount = New RalleTro.NumberBox()
        Me.numToAmount = New RalleTro.NumberBox()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblConvertFrom = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblRateAsAt = New System.Windows.Forms.Label()
        Me.dteRateAsAt = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        'fcbFromSymbol
        Me.fcbFromSymbol.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFromSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFromSymbol.DisplayMember = "Symbol"
        Me.fcbFromSymbol.ForeColor = System.Drawing.Color.Blue
        Me.fcbFromSymbol.Location = New System.Drawing.Point(8, 24)
        Me.fcbFromSymbol.Mandatory = False
        Me.fcbFromSymbol.MaxDropDownItems = 20
        Me.fcbFromSymbol.MaxLength = 10
        Me.fcbFromSymbol.Name = "fcbFromSymbol"
        Me.fcbFromSymbol.Size = New System.Drawing.Size(64, 21)
        Me.fcbFromSymbol.TabIndex = 0
        Me.fcbFromSymbol.ValueMember = "CurrencyID"
        Me.fcbFromSymbol.Word = Nothing
        'fcbToSymbol
        Me.fcbToSymbol.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbToSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbToSymbol.DisplayMember = "Symbol"
        Me.fcbToSymbol.ForeColor = System.Drawing.Color.Blue
        Me.fcbToSymbol.Location = New System.Drawing.Point(8, 64)
        Me.fcbToSymbol.Mandatory = False
        Me.fcbToSymbol.MaxDropDownItems = 20
        Me.fcbToSymbol.MaxLength = 10
        Me.fcbToSymbol.Name = "fcbToSymbol"
        Me.fcbToSymbol.Size = New System.Drawing.Size(64, 21)
        Me.fcbToSymbol.TabIndex = 2
        Me.fcbToSymbol.ValueMember = "CurrencyID"
        Me.fcbToSymbol.Word = Nothing
        'numConvertAmount
        Me.numConvertAmount.AllowZero = True
        Me.numConvertAmount.BackColor = System.Drawing.SystemColors.Window
        Me.numConvertAmount.Digit = Nothing
        Me.numConvertAmount.Location = New System.Drawing.Point(72, 24)
        Me.numConvertAmount.Mandatory = False
        Me.numConvertAmount.MaxLength = 21
        Me.numConvertAmount.Name = "numConvertAmount"
        Me.numConvertAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numConvertAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numConvertAmount.Size = New System.Drawing.Size(100, 20)
        Me.numConvertAmount.TabIndex = 1
        Me.numConvertAmount.Text = "0"
        Me.numConvertAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'numToAmount
        Me.numToAmount.AllowZero = True
        Me.numToAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numToAmount.Digit = Nothing
        Me.numToAmount.Location = New System.Drawing.Point(72, 64)
        Me.numToAmount.Mandatory = False
        Me.numToAmount.MaxLength = 21
        Me.numToAmount.Name = "numToAmount"
        Me.numToAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numToAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numToAmount.ReadOnly = True
        Me.numToAmount.Size = New System.Drawing.Size(100, 20)
        Me.numToAmount.TabIndex = 3
        Me.numToAmount.TabStop = False
        Me.numToAmount.Text = "0"
        Me.numToAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'btnConvert
        Me.btnConvert.Location = New System.Drawing.Point(16, 144)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(72, 23)
        Me.btnConvert.TabIndex = 3
        Me.btnConvert.Text = "Convert"
        'btnExit
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(96, 144)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        'lblConvertFrom
        Me.lblConvertFrom.Location = New System.Drawing.Point(8, 8)
        Me.lblConvertFrom.Name = "lblConvertFrom"
        Me.lblConvertFrom.Size = New System.Drawing.Size(80, 16)
        Me.lblConvertFrom.TabIndex = 6
        Me.lblConvertFrom.Text = "Convert From"
        'lblTo
        Me.lblTo.Location = New System.Drawing.Point(8, 48)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(72, 16)
        Me.lblTo.TabIndex = 7
        Me.lblTo.Text = "To"
        'FormContextMenu
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        'cmnChangeLabel
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        'cmnHelp
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        'lblRateAsAt
        Me.lblRateAsAt.Location = New System.Drawing.Point(8, 88)
        Me.lblRateAsAt.Name = "lblRateAsAt"
        Me.lblRateAsAt.Size = New System.Drawing.Size(88, 16)
        Me.lblRateAsAt.TabIndex = 162
        Me.lblRateAsAt.Text = "Rate as at"
        'dteRateAsAt
        Me.dteRateAsAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteRateAsAt.Location = New System.Drawing.Point(8, 104)
        Me.dteRateAsAt.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteRateAsAt.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteRateAsAt.Name = "dteRateAsAt"
        Me.dteRateAsAt.Size = New System.Drawing.Size(88, 20)
        Me.dteRateAsAt.TabIndex = 161
        'frmCurrencyConverter
        Me.AcceptButton = Me.btnConvert
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(176, 174)
        Me.ContextMenu = Me.FormContextMenu
        Me.ControlBox = False
        Me.Controls.Add(Me.lblRateAsAt)
        Me.Controls.Add(Me.dteRateAsAt)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblConvertFrom)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.numToAmount)
        Me.Controls.Add(Me.numConvertAmount)
        Me.Controls.Add(Me.fcbToSymbol)
        Me.Controls.Add(Me.fcbFromSymbol)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCurrencyConverter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Currency Converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
