<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallWarehouseInOutQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdWarehouse As BusinessSuite2.WarehouseGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkShowAll As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grdWarehouse = New BusinessSuite2.WarehouseGrid()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdWarehouse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdWarehouse
        '
        Me.grdWarehouse.CaptionText = "Warehouse"
        Me.grdWarehouse.DataMember = ""
        Me.grdWarehouse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWarehouse.Location = New System.Drawing.Point(8, 8)
        Me.grdWarehouse.Name = "grdWarehouse"
        Me.grdWarehouse.ReadOnly = True
        Me.grdWarehouse.ShowColumn = BusinessSuite2.WarehouseGrid.eGridStyle.InOutRecord_Auto
        Me.grdWarehouse.Size = New System.Drawing.Size(512, 352)
        Me.grdWarehouse.SortBy = BusinessSuite2.WarehouseGrid.eSortOrder.WarehouseDate
        Me.grdWarehouse.TabIndex = 0
        Me.grdWarehouse.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(448, 368)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'chkShowAll
        '
        Me.chkShowAll.Location = New System.Drawing.Point(16, 368)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(104, 17)
        Me.chkShowAll.TabIndex = 1
        Me.chkShowAll.Text = "Show All"
        '
        'frmCallWarehouseInOutQuery
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 398)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkShowAll)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grdWarehouse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCallWarehouseInOutQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Warehouse In Out Query"
        CType(Me.grdWarehouse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
