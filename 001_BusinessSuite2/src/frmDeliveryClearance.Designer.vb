<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryClearance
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnUnclear = New System.Windows.Forms.Button
        Me.chkWholeDeliveryOrder = New System.Windows.Forms.CheckBox
        Me.grdDeliveryOrder = New BusinessSuite2.DeliveryOrderGrid
        Me.lblDeliveryNo = New System.Windows.Forms.Label
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblDeliveryTo = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.fcbDeliveryNo = New BusinessSuite2.FieldComboBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.fcbCustomerWithDelivery = New BusinessSuite2.FieldComboBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUpdateAll = New System.Windows.Forms.Button
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(688, 592)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(72, 24)
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "Clear"
        '
        'btnUnclear
        '
        Me.btnUnclear.Location = New System.Drawing.Point(768, 592)
        Me.btnUnclear.Name = "btnUnclear"
        Me.btnUnclear.Size = New System.Drawing.Size(72, 24)
        Me.btnUnclear.TabIndex = 6
        Me.btnUnclear.Text = "Unclear"
        '
        'chkWholeDeliveryOrder
        '
        Me.chkWholeDeliveryOrder.Location = New System.Drawing.Point(376, 592)
        Me.chkWholeDeliveryOrder.Name = "chkWholeDeliveryOrder"
        Me.chkWholeDeliveryOrder.Size = New System.Drawing.Size(136, 17)
        Me.chkWholeDeliveryOrder.TabIndex = 3
        Me.chkWholeDeliveryOrder.Text = "Whole Delivery Order"
        '
        'grdDeliveryOrder
        '
        Me.grdDeliveryOrder.CaptionText = "Delivery Order"
        Me.grdDeliveryOrder.DataMember = ""
        Me.grdDeliveryOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDeliveryOrder.Location = New System.Drawing.Point(8, 8)
        Me.grdDeliveryOrder.Name = "grdDeliveryOrder"
        Me.grdDeliveryOrder.ReadOnly = True
        Me.grdDeliveryOrder.ShowColumn = BusinessSuite2.DeliveryOrderGrid.eGridStyle.DeliveryClearance_Auto
        Me.grdDeliveryOrder.Size = New System.Drawing.Size(992, 520)
        Me.grdDeliveryOrder.SortBy = BusinessSuite2.DeliveryOrderGrid.eSortOrder.DeliveryID
        Me.grdDeliveryOrder.TabIndex = 123
        Me.grdDeliveryOrder.TabStop = False
        '
        'lblDeliveryNo
        '
        Me.lblDeliveryNo.Location = New System.Drawing.Point(192, 576)
        Me.lblDeliveryNo.Name = "lblDeliveryNo"
        Me.lblDeliveryNo.Size = New System.Drawing.Size(176, 16)
        Me.lblDeliveryNo.TabIndex = 122
        Me.lblDeliveryNo.Text = "DO No"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(8, 552)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithCustomer.TabIndex = 0
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 536)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 99
        Me.lblFieldName.Text = "Field"
        '
        'lblDeliveryTo
        '
        Me.lblDeliveryTo.Location = New System.Drawing.Point(192, 536)
        Me.lblDeliveryTo.Name = "lblDeliveryTo"
        Me.lblDeliveryTo.Size = New System.Drawing.Size(304, 16)
        Me.lblDeliveryTo.TabIndex = 100
        Me.lblDeliveryTo.Text = "Delivery To"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        '
        'fcbDeliveryNo
        '
        Me.fcbDeliveryNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDeliveryNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryNo.DisplayMember = "DeliveryNo"
        Me.fcbDeliveryNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDeliveryNo.Location = New System.Drawing.Point(192, 592)
        Me.fcbDeliveryNo.Mandatory = False
        Me.fcbDeliveryNo.MaxDropDownItems = 20
        Me.fcbDeliveryNo.MaxLength = 30
        Me.fcbDeliveryNo.Name = "fcbDeliveryNo"
        Me.fcbDeliveryNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbDeliveryNo.TabIndex = 2
        Me.fcbDeliveryNo.ValueMember = "DeliveryInstID"
        Me.fcbDeliveryNo.Word = Nothing
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(608, 592)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 4
        Me.btnNext.Text = "Nex&t"
        '
        'fcbCustomerWithDelivery
        '
        Me.fcbCustomerWithDelivery.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithDelivery.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithDelivery.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithDelivery.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithDelivery.Location = New System.Drawing.Point(192, 552)
        Me.fcbCustomerWithDelivery.Mandatory = True
        Me.fcbCustomerWithDelivery.MaxDropDownItems = 20
        Me.fcbCustomerWithDelivery.MaxLength = 205
        Me.fcbCustomerWithDelivery.Name = "fcbCustomerWithDelivery"
        Me.fcbCustomerWithDelivery.Size = New System.Drawing.Size(304, 21)
        Me.fcbCustomerWithDelivery.TabIndex = 1
        Me.fcbCustomerWithDelivery.ValueMember = "CustomerID"
        Me.fcbCustomerWithDelivery.Word = Nothing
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
        '
        'btnUpdateAll
        '
        Me.btnUpdateAll.Location = New System.Drawing.Point(848, 592)
        Me.btnUpdateAll.Name = "btnUpdateAll"
        Me.btnUpdateAll.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdateAll.TabIndex = 7
        Me.btnUpdateAll.Text = "Update All"
        '
        'frmDeliveryClearance
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.btnUpdateAll)
        Me.Controls.Add(Me.fcbCustomerWithDelivery)
        Me.Controls.Add(Me.fcbDeliveryNo)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.grdDeliveryOrder)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.fcbFieldWithCustomer)
        Me.Controls.Add(Me.lblDeliveryTo)
        Me.Controls.Add(Me.lblDeliveryNo)
        Me.Controls.Add(Me.chkWholeDeliveryOrder)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnUnclear)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDeliveryClearance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delivery Clearance"
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdDeliveryOrder As BusinessSuite2.DeliveryOrderGrid
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnUnclear As System.Windows.Forms.Button
    Friend WithEvents fcbDeliveryNo As BusinessSuite2.FieldComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents chkWholeDeliveryOrder As System.Windows.Forms.CheckBox
    Friend WithEvents lblDeliveryNo As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryTo As System.Windows.Forms.Label
    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCustomerWithDelivery As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents btnUpdateAll As System.Windows.Forms.Button
End Class
