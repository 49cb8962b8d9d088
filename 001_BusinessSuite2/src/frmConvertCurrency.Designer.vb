<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvertCurrency
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents numConvertAmount As RalleTro.NumberBox
    Friend WithEvents fcbSymbol As FieldComboBox
    Friend WithEvents btnConvert As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents infAmount As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents infRateDate As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.infAmount = New System.Windows.Forms.Label
        Me.numConvertAmount = New RalleTro.NumberBox
        Me.fcbSymbol = New BusinessSuite2.FieldComboBox
        Me.btnConvert = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.infRateDate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'infAmount
        '
        Me.infAmount.Location = New System.Drawing.Point(8, 8)
        Me.infAmount.Name = "infAmount"
        Me.infAmount.Size = New System.Drawing.Size(168, 16)
        Me.infAmount.TabIndex = 9
        '
        'numConvertAmount
        '
        Me.numConvertAmount.AllowZero = True
        Me.numConvertAmount.BackColor = System.Drawing.SystemColors.Window
        Me.numConvertAmount.Digit = Nothing
        Me.numConvertAmount.Location = New System.Drawing.Point(80, 24)
        Me.numConvertAmount.Mandatory = False
        Me.numConvertAmount.MaxLength = 21
        Me.numConvertAmount.Name = "numConvertAmount"
        Me.numConvertAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numConvertAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numConvertAmount.Size = New System.Drawing.Size(100, 20)
        Me.numConvertAmount.TabIndex = 1
        Me.numConvertAmount.Text = "0"
        Me.numConvertAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fcbSymbol
        '
        Me.fcbSymbol.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbSymbol.DisplayMember = "Symbol"
        Me.fcbSymbol.ForeColor = System.Drawing.Color.Blue
        Me.fcbSymbol.Location = New System.Drawing.Point(8, 24)
        Me.fcbSymbol.Mandatory = False
        Me.fcbSymbol.MaxDropDownItems = 20
        Me.fcbSymbol.MaxLength = 10
        Me.fcbSymbol.Name = "fcbSymbol"
        Me.fcbSymbol.Size = New System.Drawing.Size(72, 21)
        Me.fcbSymbol.TabIndex = 0
        Me.fcbSymbol.ValueMember = "CurrencyID"
        Me.fcbSymbol.Word = Nothing
        '
        'btnConvert
        '
        Me.btnConvert.Location = New System.Drawing.Point(192, 24)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(72, 23)
        Me.btnConvert.TabIndex = 2
        Me.btnConvert.Text = "Convert"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(192, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'infRateDate
        '
        Me.infRateDate.Location = New System.Drawing.Point(8, 48)
        Me.infRateDate.Name = "infRateDate"
        Me.infRateDate.Size = New System.Drawing.Size(176, 32)
        Me.infRateDate.TabIndex = 12
        '
        'frmConvertCurrency
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(272, 86)
        Me.ControlBox = False
        Me.Controls.Add(Me.infRateDate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.infAmount)
        Me.Controls.Add(Me.numConvertAmount)
        Me.Controls.Add(Me.fcbSymbol)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmConvertCurrency"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Convert Currency"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
