Partial Class frmMaterialWarehouseQuery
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

    Friend WithEvents grdWarehouseInOut As BusinessSuite2.WarehouseGrid
    Friend WithEvents pcbIOPeriod As RalleTro.PeriodComboBox
    Friend WithEvents dteIODateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteIODateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtWarehouseNote As System.Windows.Forms.TextBox
    Friend WithEvents lblWarehouseDateTill As System.Windows.Forms.Label
    Friend WithEvents lblWarehouseDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblWarehousePeriod As System.Windows.Forms.Label
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents gbxMaterialInOut As System.Windows.Forms.GroupBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents gbxMaterialStock As System.Windows.Forms.GroupBox
    Friend WithEvents lblWarehouseNote As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents grdWarehouseStock As BusinessSuite2.WarehouseStockGrid
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox()
        Me.lblWarehouseDateTill = New System.Windows.Forms.Label()
        Me.lblWarehouseDateFrom = New System.Windows.Forms.Label()
        Me.lblWarehousePeriod = New System.Windows.Forms.Label()
        Me.dteIODateTill = New System.Windows.Forms.DateTimePicker()
        Me.dteIODateFrom = New System.Windows.Forms.DateTimePicker()
        Me.pcbIOPeriod = New RalleTro.PeriodComboBox()
        Me.lblWarehouseNote = New System.Windows.Forms.Label()
        Me.txtWarehouseNote = New System.Windows.Forms.TextBox()
        Me.grdWarehouseInOut = New BusinessSuite2.WarehouseGrid()
        Me.gbxMaterialInOut = New System.Windows.Forms.GroupBox()
        Me.gbxMaterialStock = New System.Windows.Forms.GroupBox()
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label()
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdWarehouseStock = New BusinessSuite2.WarehouseStockGrid()
        CType(Me.grdWarehouseInOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxMaterialInOut.SuspendLayout()
        Me.gbxMaterialStock.SuspendLayout()
        CType(Me.grdWarehouseStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 16)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(312, 16)
        Me.lblCategoryName.TabIndex = 150
        Me.lblCategoryName.Text = "Category"
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 32)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 0
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'lblWarehouseDateTill
        '
        Me.lblWarehouseDateTill.Location = New System.Drawing.Point(104, 56)
        Me.lblWarehouseDateTill.Name = "lblWarehouseDateTill"
        Me.lblWarehouseDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblWarehouseDateTill.TabIndex = 159
        Me.lblWarehouseDateTill.Text = "I/O Date Till"
        '
        'lblWarehouseDateFrom
        '
        Me.lblWarehouseDateFrom.Location = New System.Drawing.Point(8, 56)
        Me.lblWarehouseDateFrom.Name = "lblWarehouseDateFrom"
        Me.lblWarehouseDateFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblWarehouseDateFrom.TabIndex = 158
        Me.lblWarehouseDateFrom.Text = "I/O Date From"
        '
        'lblWarehousePeriod
        '
        Me.lblWarehousePeriod.Location = New System.Drawing.Point(8, 16)
        Me.lblWarehousePeriod.Name = "lblWarehousePeriod"
        Me.lblWarehousePeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblWarehousePeriod.TabIndex = 157
        Me.lblWarehousePeriod.Text = "In-Out Period"
        '
        'dteIODateTill
        '
        Me.dteIODateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteIODateTill.Location = New System.Drawing.Point(104, 72)
        Me.dteIODateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteIODateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteIODateTill.Name = "dteIODateTill"
        Me.dteIODateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteIODateTill.TabIndex = 2
        '
        'dteIODateFrom
        '
        Me.dteIODateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteIODateFrom.Location = New System.Drawing.Point(8, 72)
        Me.dteIODateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteIODateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteIODateFrom.Name = "dteIODateFrom"
        Me.dteIODateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteIODateFrom.TabIndex = 1
        '
        'pcbIOPeriod
        '
        Me.pcbIOPeriod.AllowEdit = False
        Me.pcbIOPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbIOPeriod.Location = New System.Drawing.Point(8, 32)
        Me.pcbIOPeriod.Name = "pcbIOPeriod"
        Me.pcbIOPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbIOPeriod.TabIndex = 0
        '
        'lblWarehouseNote
        '
        Me.lblWarehouseNote.Location = New System.Drawing.Point(8, 104)
        Me.lblWarehouseNote.Name = "lblWarehouseNote"
        Me.lblWarehouseNote.Size = New System.Drawing.Size(312, 16)
        Me.lblWarehouseNote.TabIndex = 161
        Me.lblWarehouseNote.Text = "Note"
        '
        'txtWarehouseNote
        '
        Me.txtWarehouseNote.Location = New System.Drawing.Point(8, 120)
        Me.txtWarehouseNote.MaxLength = 1000
        Me.txtWarehouseNote.Multiline = True
        Me.txtWarehouseNote.Name = "txtWarehouseNote"
        Me.txtWarehouseNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWarehouseNote.Size = New System.Drawing.Size(312, 96)
        Me.txtWarehouseNote.TabIndex = 3
        '
        'grdWarehouseInOut
        '
        Me.grdWarehouseInOut.CaptionText = "Material In-Out Record"
        Me.grdWarehouseInOut.DataMember = ""
        Me.grdWarehouseInOut.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWarehouseInOut.Location = New System.Drawing.Point(8, 312)
        Me.grdWarehouseInOut.Name = "grdWarehouseInOut"
        Me.grdWarehouseInOut.ReadOnly = True
        Me.grdWarehouseInOut.ShowColumn = BusinessSuite2.WarehouseGrid.eGridStyle.InOutRecord_Auto
        Me.grdWarehouseInOut.Size = New System.Drawing.Size(656, 304)
        Me.grdWarehouseInOut.SortBy = BusinessSuite2.WarehouseGrid.eSortOrder.MaterialID
        Me.grdWarehouseInOut.TabIndex = 163
        Me.grdWarehouseInOut.TabStop = False
        '
        'gbxMaterialInOut
        '
        Me.gbxMaterialInOut.Controls.Add(Me.lblWarehouseDateTill)
        Me.gbxMaterialInOut.Controls.Add(Me.lblWarehouseDateFrom)
        Me.gbxMaterialInOut.Controls.Add(Me.lblWarehousePeriod)
        Me.gbxMaterialInOut.Controls.Add(Me.dteIODateTill)
        Me.gbxMaterialInOut.Controls.Add(Me.dteIODateFrom)
        Me.gbxMaterialInOut.Controls.Add(Me.pcbIOPeriod)
        Me.gbxMaterialInOut.Controls.Add(Me.lblWarehouseNote)
        Me.gbxMaterialInOut.Controls.Add(Me.txtWarehouseNote)
        Me.gbxMaterialInOut.Location = New System.Drawing.Point(672, 312)
        Me.gbxMaterialInOut.Name = "gbxMaterialInOut"
        Me.gbxMaterialInOut.Size = New System.Drawing.Size(328, 224)
        Me.gbxMaterialInOut.TabIndex = 1
        Me.gbxMaterialInOut.TabStop = False
        Me.gbxMaterialInOut.Text = "Material In-Out"
        '
        'gbxMaterialStock
        '
        Me.gbxMaterialStock.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.gbxMaterialStock.Controls.Add(Me.lblCategoryName)
        Me.gbxMaterialStock.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.gbxMaterialStock.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.gbxMaterialStock.Location = New System.Drawing.Point(672, 8)
        Me.gbxMaterialStock.Name = "gbxMaterialStock"
        Me.gbxMaterialStock.Size = New System.Drawing.Size(328, 304)
        Me.gbxMaterialStock.TabIndex = 0
        Me.gbxMaterialStock.TabStop = False
        Me.gbxMaterialStock.Text = "Stock"
        '
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(8, 56)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 160
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(8, 72)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(312, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 1
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 2
        Me.btnReset.Text = "&Reset"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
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
        'grdWarehouseStock
        '
        Me.grdWarehouseStock.CaptionText = "Warehouse Stock"
        Me.grdWarehouseStock.DataMember = ""
        Me.grdWarehouseStock.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWarehouseStock.Location = New System.Drawing.Point(8, 12)
        Me.grdWarehouseStock.Name = "grdWarehouseStock"
        Me.grdWarehouseStock.ReadOnly = True
        Me.grdWarehouseStock.ShowColumn = BusinessSuite2.WarehouseStockGrid.eGridStyle.MaterialStock_Auto
        Me.grdWarehouseStock.Size = New System.Drawing.Size(656, 294)
        Me.grdWarehouseStock.SortBy = BusinessSuite2.WarehouseStockGrid.eSortOrder.MaterialNameNo
        Me.grdWarehouseStock.TabIndex = 164
        Me.grdWarehouseStock.TabStop = False
        '
        'frmMaterialWarehouseQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.grdWarehouseStock)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbxMaterialStock)
        Me.Controls.Add(Me.gbxMaterialInOut)
        Me.Controls.Add(Me.grdWarehouseInOut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialWarehouseQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Warehouse Query"
        CType(Me.grdWarehouseInOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxMaterialInOut.ResumeLayout(False)
        Me.gbxMaterialInOut.PerformLayout()
        Me.gbxMaterialStock.ResumeLayout(False)
        Me.gbxMaterialStock.PerformLayout()
        CType(Me.grdWarehouseStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
