<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivingDiscrepancyQuery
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
    Friend WithEvents grdReceiveDiscrepancy As ReceiveDiscrepancyGrid
    Friend WithEvents grdDiscrepancyAction As ReceiveDiscrepancyGrid
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents fcbFieldWithSupplier As FieldComboBox
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents fcbSupplierWithDiscrepancy As FieldComboBox
    Friend WithEvents chkAllSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents lblDiscrepancyPeriod As System.Windows.Forms.Label
    Friend WithEvents pcbDiscrepancyPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblDiscrepancyDateFrom As System.Windows.Forms.Label
    Friend WithEvents dteDiscrepancyDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDiscrepancyDateTill As System.Windows.Forms.Label
    Friend WithEvents dteDiscrepancyDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDiscrepancyClear As System.Windows.Forms.CheckBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grdReceiveDiscrepancy = New ReceiveDiscrepancyGrid
        Me.grdDiscrepancyAction = New ReceiveDiscrepancyGrid
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.fcbFieldWithSupplier = New FieldComboBox
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithDiscrepancy = New FieldComboBox
        Me.chkAllSupplier = New System.Windows.Forms.CheckBox
        Me.lblDiscrepancyPeriod = New System.Windows.Forms.Label
        Me.pcbDiscrepancyPeriod = New RalleTro.PeriodComboBox
        Me.lblDiscrepancyDateFrom = New System.Windows.Forms.Label
        Me.dteDiscrepancyDateFrom = New System.Windows.Forms.DateTimePicker
        Me.lblDiscrepancyDateTill = New System.Windows.Forms.Label
        Me.dteDiscrepancyDateTill = New System.Windows.Forms.DateTimePicker
        Me.chkDiscrepancyClear = New System.Windows.Forms.CheckBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDiscrepancyAction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdReceiveDiscrepancy
        '
        Me.grdReceiveDiscrepancy.CaptionText = "Receive Discrepancy"
        Me.grdReceiveDiscrepancy.DataMember = ""
        Me.grdReceiveDiscrepancy.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdReceiveDiscrepancy.Location = New System.Drawing.Point(8, 8)
        Me.grdReceiveDiscrepancy.Name = "grdReceiveDiscrepancy"
        Me.grdReceiveDiscrepancy.ReadOnly = True
        Me.grdReceiveDiscrepancy.Size = New System.Drawing.Size(992, 320)
        Me.grdReceiveDiscrepancy.TabIndex = 20
        Me.grdReceiveDiscrepancy.TabStop = False
        '
        'grdDiscrepancyAction
        '
        Me.grdDiscrepancyAction.CaptionText = "Discrepancy Action"
        Me.grdDiscrepancyAction.DataMember = ""
        Me.grdDiscrepancyAction.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDiscrepancyAction.Location = New System.Drawing.Point(8, 336)
        Me.grdDiscrepancyAction.Name = "grdDiscrepancyAction"
        Me.grdDiscrepancyAction.ReadOnly = True
        Me.grdDiscrepancyAction.Size = New System.Drawing.Size(656, 280)
        Me.grdDiscrepancyAction.TabIndex = 21
        Me.grdDiscrepancyAction.TabStop = False
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(672, 336)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(328, 16)
        Me.lblFieldName.Text = "Field"
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(672, 352)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(328, 21)
        Me.fcbFieldWithSupplier.TabIndex = 0
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(672, 376)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(328, 16)
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithDiscrepancy
        '
        Me.fcbSupplierWithDiscrepancy.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbSupplierWithDiscrepancy.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithDiscrepancy.Location = New System.Drawing.Point(672, 392)
        Me.fcbSupplierWithDiscrepancy.Mandatory = False
        Me.fcbSupplierWithDiscrepancy.MaxDropDownItems = 20
        Me.fcbSupplierWithDiscrepancy.Name = "fcbSupplierWithDiscrepancy"
        Me.fcbSupplierWithDiscrepancy.Size = New System.Drawing.Size(328, 21)
        Me.fcbSupplierWithDiscrepancy.TabIndex = 1
        Me.fcbSupplierWithDiscrepancy.ValueMember = "SupplierID"
        Me.fcbSupplierWithDiscrepancy.Word = Nothing
        '
        'chkAllSupplier
        '
        Me.chkAllSupplier.Location = New System.Drawing.Point(672, 418)
        Me.chkAllSupplier.Name = "chkAllSupplier"
        Me.chkAllSupplier.Size = New System.Drawing.Size(160, 17)
        Me.chkAllSupplier.TabIndex = 2
        Me.chkAllSupplier.Text = "All Supplier"
        '
        'lblDiscrepancyPeriod
        '
        Me.lblDiscrepancyPeriod.Location = New System.Drawing.Point(672, 440)
        Me.lblDiscrepancyPeriod.Name = "lblDiscrepancyPeriod"
        Me.lblDiscrepancyPeriod.Size = New System.Drawing.Size(136, 16)
        Me.lblDiscrepancyPeriod.Text = "Discrepancy Period"
        '
        'pcbDiscrepancyPeriod
        '
        Me.pcbDiscrepancyPeriod.Location = New System.Drawing.Point(672, 456)
        Me.pcbDiscrepancyPeriod.Name = "pcbDiscrepancyPeriod"
        Me.pcbDiscrepancyPeriod.Size = New System.Drawing.Size(136, 21)
        Me.pcbDiscrepancyPeriod.TabIndex = 3
        '
        'lblDiscrepancyDateFrom
        '
        Me.lblDiscrepancyDateFrom.Location = New System.Drawing.Point(816, 440)
        Me.lblDiscrepancyDateFrom.Name = "lblDiscrepancyDateFrom"
        Me.lblDiscrepancyDateFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblDiscrepancyDateFrom.Text = "From"
        '
        'dteDiscrepancyDateFrom
        '
        Me.dteDiscrepancyDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDiscrepancyDateFrom.Location = New System.Drawing.Point(816, 456)
        Me.dteDiscrepancyDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDiscrepancyDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDiscrepancyDateFrom.Name = "dteDiscrepancyDateFrom"
        Me.dteDiscrepancyDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDiscrepancyDateFrom.TabIndex = 4
        '
        'lblDiscrepancyDateTill
        '
        Me.lblDiscrepancyDateTill.Location = New System.Drawing.Point(912, 440)
        Me.lblDiscrepancyDateTill.Name = "lblDiscrepancyDateTill"
        Me.lblDiscrepancyDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblDiscrepancyDateTill.Text = "Till"
        '
        'dteDiscrepancyDateTill
        '
        Me.dteDiscrepancyDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDiscrepancyDateTill.Location = New System.Drawing.Point(912, 456)
        Me.dteDiscrepancyDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDiscrepancyDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDiscrepancyDateTill.Name = "dteDiscrepancyDateTill"
        Me.dteDiscrepancyDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDiscrepancyDateTill.TabIndex = 5
        '
        'chkDiscrepancyClear
        '
        Me.chkDiscrepancyClear.Location = New System.Drawing.Point(672, 488)
        Me.chkDiscrepancyClear.Name = "chkDiscrepancyClear"
        Me.chkDiscrepancyClear.Size = New System.Drawing.Size(200, 17)
        Me.chkDiscrepancyClear.TabIndex = 6
        Me.chkDiscrepancyClear.Text = "Cleared Discrepancy"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 7
        Me.btnReset.Text = "&Reset"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        '
        'frmReceivingDiscrepancyQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.grdReceiveDiscrepancy)
        Me.Controls.Add(Me.grdDiscrepancyAction)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDiscrepancy)
        Me.Controls.Add(Me.chkAllSupplier)
        Me.Controls.Add(Me.lblDiscrepancyPeriod)
        Me.Controls.Add(Me.pcbDiscrepancyPeriod)
        Me.Controls.Add(Me.lblDiscrepancyDateFrom)
        Me.Controls.Add(Me.dteDiscrepancyDateFrom)
        Me.Controls.Add(Me.lblDiscrepancyDateTill)
        Me.Controls.Add(Me.dteDiscrepancyDateTill)
        Me.Controls.Add(Me.chkDiscrepancyClear)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReceivingDiscrepancyQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receiving Discrepancy Query"
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDiscrepancyAction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
