<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialWarehouse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtWarehouseNote As System.Windows.Forms.TextBox
    Friend WithEvents dteWarehouseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblWarehouseDate As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents numMaterialStock As RalleTro.NumberBox
    Friend WithEvents lblMaterialStock As System.Windows.Forms.Label
    Friend WithEvents lblWarehouseNote As System.Windows.Forms.Label
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents grdWarehouse As BusinessSuite2.WarehouseGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlMaterialNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblMaterialIn As System.Windows.Forms.Label
    Friend WithEvents numMaterialIn As RalleTro.NumberBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblMaterialOut As System.Windows.Forms.Label
    Friend WithEvents numMaterialOut As RalleTro.NumberBox
    Friend WithEvents chkLockReferenceNo As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblWarehouseReference As System.Windows.Forms.Label
    Friend WithEvents txtWarehouseReference As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents grdMaterial As BusinessSuite2.MaterialGrid
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents gbxMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents gbxWarehouse As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnEditMaterial As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label()
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.btnCorrect = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtWarehouseNote = New System.Windows.Forms.TextBox()
        Me.lblWarehouseDate = New System.Windows.Forms.Label()
        Me.dteWarehouseDate = New System.Windows.Forms.DateTimePicker()
        Me.txtWarehouseReference = New System.Windows.Forms.TextBox()
        Me.lblWarehouseReference = New System.Windows.Forms.Label()
        Me.lblMaterialIn = New System.Windows.Forms.Label()
        Me.numMaterialIn = New RalleTro.NumberBox()
        Me.lblMaterialStock = New System.Windows.Forms.Label()
        Me.numMaterialStock = New RalleTro.NumberBox()
        Me.lblWarehouseNote = New System.Windows.Forms.Label()
        Me.barInfo = New System.Windows.Forms.StatusBar()
        Me.pnlMaterialNameNo = New System.Windows.Forms.StatusBarPanel()
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel()
        Me.chkDisconMaterial = New System.Windows.Forms.CheckBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblMaterialOut = New System.Windows.Forms.Label()
        Me.numMaterialOut = New RalleTro.NumberBox()
        Me.chkLockReferenceNo = New System.Windows.Forms.CheckBox()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxMaterial = New System.Windows.Forms.GroupBox()
        Me.btnEditMaterial = New System.Windows.Forms.Button()
        Me.grdMaterial = New BusinessSuite2.MaterialGrid()
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox()
        Me.gbxWarehouse = New System.Windows.Forms.GroupBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdWarehouse = New BusinessSuite2.WarehouseGrid()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxMaterial.SuspendLayout()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxWarehouse.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWarehouse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(8, 56)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(192, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 76
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(8, 72)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(280, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 2
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 16)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(232, 16)
        Me.lblCategoryName.TabIndex = 72
        Me.lblCategoryName.Text = "Category"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 236)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 2
        Me.btnCorrect.Text = "&Correct"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(326, 236)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 236)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        '
        'txtWarehouseNote
        '
        Me.txtWarehouseNote.Location = New System.Drawing.Point(8, 152)
        Me.txtWarehouseNote.MaxLength = 1000
        Me.txtWarehouseNote.Multiline = True
        Me.txtWarehouseNote.Name = "txtWarehouseNote"
        Me.txtWarehouseNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWarehouseNote.Size = New System.Drawing.Size(390, 78)
        Me.txtWarehouseNote.TabIndex = 10
        '
        'lblWarehouseDate
        '
        Me.lblWarehouseDate.Location = New System.Drawing.Point(8, 16)
        Me.lblWarehouseDate.Name = "lblWarehouseDate"
        Me.lblWarehouseDate.Size = New System.Drawing.Size(96, 16)
        Me.lblWarehouseDate.TabIndex = 60
        Me.lblWarehouseDate.Text = "Warehouse Date"
        '
        'dteWarehouseDate
        '
        Me.dteWarehouseDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteWarehouseDate.Location = New System.Drawing.Point(8, 32)
        Me.dteWarehouseDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteWarehouseDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteWarehouseDate.Name = "dteWarehouseDate"
        Me.dteWarehouseDate.Size = New System.Drawing.Size(96, 20)
        Me.dteWarehouseDate.TabIndex = 5
        '
        'txtWarehouseReference
        '
        Me.txtWarehouseReference.Location = New System.Drawing.Point(112, 32)
        Me.txtWarehouseReference.MaxLength = 30
        Me.txtWarehouseReference.Name = "txtWarehouseReference"
        Me.txtWarehouseReference.Size = New System.Drawing.Size(286, 20)
        Me.txtWarehouseReference.TabIndex = 6
        '
        'lblWarehouseReference
        '
        Me.lblWarehouseReference.Location = New System.Drawing.Point(112, 16)
        Me.lblWarehouseReference.Name = "lblWarehouseReference"
        Me.lblWarehouseReference.Size = New System.Drawing.Size(208, 16)
        Me.lblWarehouseReference.TabIndex = 68
        Me.lblWarehouseReference.Text = "Reference No"
        '
        'lblMaterialIn
        '
        Me.lblMaterialIn.AutoSize = True
        Me.lblMaterialIn.Location = New System.Drawing.Point(8, 96)
        Me.lblMaterialIn.Name = "lblMaterialIn"
        Me.lblMaterialIn.Size = New System.Drawing.Size(56, 13)
        Me.lblMaterialIn.TabIndex = 20
        Me.lblMaterialIn.Text = "Material In"
        '
        'numMaterialIn
        '
        Me.numMaterialIn.AllowZero = True
        Me.numMaterialIn.BackColor = System.Drawing.Color.LightYellow
        Me.numMaterialIn.Digit = Nothing
        Me.numMaterialIn.Location = New System.Drawing.Point(8, 112)
        Me.numMaterialIn.Mandatory = True
        Me.numMaterialIn.MaxLength = 21
        Me.numMaterialIn.Name = "numMaterialIn"
        Me.numMaterialIn.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numMaterialIn.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numMaterialIn.Size = New System.Drawing.Size(190, 20)
        Me.numMaterialIn.TabIndex = 8
        Me.numMaterialIn.Text = "0"
        Me.numMaterialIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaterialStock
        '
        Me.lblMaterialStock.Location = New System.Drawing.Point(8, 56)
        Me.lblMaterialStock.Name = "lblMaterialStock"
        Me.lblMaterialStock.Size = New System.Drawing.Size(152, 16)
        Me.lblMaterialStock.TabIndex = 66
        Me.lblMaterialStock.Text = "Stock"
        '
        'numMaterialStock
        '
        Me.numMaterialStock.AllowZero = True
        Me.numMaterialStock.BackColor = System.Drawing.SystemColors.Control
        Me.numMaterialStock.Digit = Nothing
        Me.numMaterialStock.Location = New System.Drawing.Point(8, 72)
        Me.numMaterialStock.Mandatory = False
        Me.numMaterialStock.MaxLength = 21
        Me.numMaterialStock.Name = "numMaterialStock"
        Me.numMaterialStock.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numMaterialStock.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numMaterialStock.ReadOnly = True
        Me.numMaterialStock.Size = New System.Drawing.Size(190, 20)
        Me.numMaterialStock.TabIndex = 12
        Me.numMaterialStock.TabStop = False
        Me.numMaterialStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWarehouseNote
        '
        Me.lblWarehouseNote.Location = New System.Drawing.Point(8, 136)
        Me.lblWarehouseNote.Name = "lblWarehouseNote"
        Me.lblWarehouseNote.Size = New System.Drawing.Size(312, 16)
        Me.lblWarehouseNote.TabIndex = 17
        Me.lblWarehouseNote.Text = "Note"
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlMaterialNameNo, Me.pnlUnit})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 4
        Me.barInfo.Text = "Info"
        '
        'pnlMaterialNameNo
        '
        Me.pnlMaterialNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlMaterialNameNo.Name = "pnlMaterialNameNo"
        Me.pnlMaterialNameNo.Width = 981
        '
        'pnlUnit
        '
        Me.pnlUnit.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlUnit.Name = "pnlUnit"
        Me.pnlUnit.Width = 10
        '
        'chkDisconMaterial
        '
        Me.chkDisconMaterial.Location = New System.Drawing.Point(294, 72)
        Me.chkDisconMaterial.Name = "chkDisconMaterial"
        Me.chkDisconMaterial.Size = New System.Drawing.Size(104, 17)
        Me.chkDisconMaterial.TabIndex = 3
        Me.chkDisconMaterial.Text = "Discontinued"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 236)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "&Add"
        '
        'lblMaterialOut
        '
        Me.lblMaterialOut.AutoSize = True
        Me.lblMaterialOut.Location = New System.Drawing.Point(206, 96)
        Me.lblMaterialOut.Name = "lblMaterialOut"
        Me.lblMaterialOut.Size = New System.Drawing.Size(64, 13)
        Me.lblMaterialOut.TabIndex = 83
        Me.lblMaterialOut.Text = "Material Out"
        '
        'numMaterialOut
        '
        Me.numMaterialOut.AllowZero = True
        Me.numMaterialOut.BackColor = System.Drawing.Color.LightYellow
        Me.numMaterialOut.Digit = Nothing
        Me.numMaterialOut.Location = New System.Drawing.Point(208, 113)
        Me.numMaterialOut.Mandatory = True
        Me.numMaterialOut.MaxLength = 21
        Me.numMaterialOut.Name = "numMaterialOut"
        Me.numMaterialOut.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numMaterialOut.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numMaterialOut.Size = New System.Drawing.Size(190, 20)
        Me.numMaterialOut.TabIndex = 9
        Me.numMaterialOut.Text = "0"
        Me.numMaterialOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLockReferenceNo
        '
        Me.chkLockReferenceNo.Location = New System.Drawing.Point(208, 72)
        Me.chkLockReferenceNo.Name = "chkLockReferenceNo"
        Me.chkLockReferenceNo.Size = New System.Drawing.Size(120, 17)
        Me.chkLockReferenceNo.TabIndex = 7
        Me.chkLockReferenceNo.TabStop = False
        Me.chkLockReferenceNo.Text = "Lock Reference No"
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
        'gbxMaterial
        '
        Me.gbxMaterial.Controls.Add(Me.btnEditMaterial)
        Me.gbxMaterial.Controls.Add(Me.grdMaterial)
        Me.gbxMaterial.Controls.Add(Me.lblCategoryName)
        Me.gbxMaterial.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.gbxMaterial.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.gbxMaterial.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.gbxMaterial.Controls.Add(Me.chkDisconMaterial)
        Me.gbxMaterial.Location = New System.Drawing.Point(594, 0)
        Me.gbxMaterial.Name = "gbxMaterial"
        Me.gbxMaterial.Size = New System.Drawing.Size(406, 328)
        Me.gbxMaterial.TabIndex = 1
        Me.gbxMaterial.TabStop = False
        Me.gbxMaterial.Text = "Material"
        '
        'btnEditMaterial
        '
        Me.btnEditMaterial.Location = New System.Drawing.Point(326, 32)
        Me.btnEditMaterial.Name = "btnEditMaterial"
        Me.btnEditMaterial.Size = New System.Drawing.Size(72, 24)
        Me.btnEditMaterial.TabIndex = 1
        Me.btnEditMaterial.TabStop = False
        Me.btnEditMaterial.Text = "Edit Mat."
        '
        'grdMaterial
        '
        Me.grdMaterial.CaptionText = "Material"
        Me.grdMaterial.DataMember = ""
        Me.grdMaterial.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterial.Location = New System.Drawing.Point(8, 96)
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.ReadOnly = True
        Me.grdMaterial.ShowColumn = BusinessSuite2.MaterialGrid.eGridStyle.NameNo_Auto
        Me.grdMaterial.Size = New System.Drawing.Size(390, 226)
        Me.grdMaterial.SortBy = BusinessSuite2.MaterialGrid.eSortOrder.ItemNameNo
        Me.grdMaterial.TabIndex = 4
        Me.grdMaterial.TabStop = False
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
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(310, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 0
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'gbxWarehouse
        '
        Me.gbxWarehouse.Controls.Add(Me.btnNext)
        Me.gbxWarehouse.Controls.Add(Me.btnCorrect)
        Me.gbxWarehouse.Controls.Add(Me.btnDelete)
        Me.gbxWarehouse.Controls.Add(Me.txtWarehouseNote)
        Me.gbxWarehouse.Controls.Add(Me.btnExit)
        Me.gbxWarehouse.Controls.Add(Me.lblWarehouseDate)
        Me.gbxWarehouse.Controls.Add(Me.dteWarehouseDate)
        Me.gbxWarehouse.Controls.Add(Me.txtWarehouseReference)
        Me.gbxWarehouse.Controls.Add(Me.lblWarehouseReference)
        Me.gbxWarehouse.Controls.Add(Me.lblMaterialIn)
        Me.gbxWarehouse.Controls.Add(Me.numMaterialIn)
        Me.gbxWarehouse.Controls.Add(Me.lblMaterialStock)
        Me.gbxWarehouse.Controls.Add(Me.numMaterialStock)
        Me.gbxWarehouse.Controls.Add(Me.lblWarehouseNote)
        Me.gbxWarehouse.Controls.Add(Me.btnAdd)
        Me.gbxWarehouse.Controls.Add(Me.lblMaterialOut)
        Me.gbxWarehouse.Controls.Add(Me.numMaterialOut)
        Me.gbxWarehouse.Controls.Add(Me.chkLockReferenceNo)
        Me.gbxWarehouse.Location = New System.Drawing.Point(594, 328)
        Me.gbxWarehouse.Name = "gbxWarehouse"
        Me.gbxWarehouse.Size = New System.Drawing.Size(406, 266)
        Me.gbxWarehouse.TabIndex = 2
        Me.gbxWarehouse.TabStop = False
        Me.gbxWarehouse.Text = "Warehouse"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "Nex&t"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'grdWarehouse
        '
        Me.grdWarehouse.CaptionText = "Material Warehouse"
        Me.grdWarehouse.DataMember = ""
        Me.grdWarehouse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWarehouse.Location = New System.Drawing.Point(8, 8)
        Me.grdWarehouse.Name = "grdWarehouse"
        Me.grdWarehouse.ReadOnly = True
        Me.grdWarehouse.ShowColumn = BusinessSuite2.WarehouseGrid.eGridStyle.InOutRecord_Auto
        Me.grdWarehouse.Size = New System.Drawing.Size(580, 584)
        Me.grdWarehouse.SortBy = BusinessSuite2.WarehouseGrid.eSortOrder.WarehouseID
        Me.grdWarehouse.TabIndex = 0
        Me.grdWarehouse.TabStop = False
        '
        'frmMaterialWarehouse
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxWarehouse)
        Me.Controls.Add(Me.gbxMaterial)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.grdWarehouse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialWarehouse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Warehouse"
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxMaterial.ResumeLayout(False)
        Me.gbxMaterial.PerformLayout()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxWarehouse.ResumeLayout(False)
        Me.gbxWarehouse.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWarehouse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
