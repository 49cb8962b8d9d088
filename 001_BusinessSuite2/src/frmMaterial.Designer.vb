Partial Class frmMaterial
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required for Windows Form Designer support
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMaterialName As System.Windows.Forms.Label
    Friend WithEvents lblMaterialNo As System.Windows.Forms.Label
    Friend WithEvents lblMaterialNote As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txtMaterialNote As System.Windows.Forms.TextBox
    Friend WithEvents colMaterialID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialNote As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents bclDisconMaterial As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents lblLeadTime As System.Windows.Forms.Label
    Friend WithEvents colLeadTime As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colSupplierID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialUnit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents grdMaterial As BusinessSuite2.MaterialGrid
    Friend WithEvents fcbCategoryName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents chkIsProduct As System.Windows.Forms.CheckBox
    Friend WithEvents btnEditCategoryName As System.Windows.Forms.Button
    Friend WithEvents btnEditUnit As System.Windows.Forms.Button
    Friend WithEvents fcbUnitSign As BusinessSuite2.FieldComboBox
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents nudLeadTime As RalleTro.NumberUpDown
    Friend WithEvents lblUnitSign As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblMaterialCode As System.Windows.Forms.Label
    Friend WithEvents lblMaterialBarCode As System.Windows.Forms.Label
    Friend WithEvents lblItemSpecification As System.Windows.Forms.Label
    Friend WithEvents lblItemFeature As System.Windows.Forms.Label
    Friend WithEvents txtItemFeature As System.Windows.Forms.TextBox
    Friend WithEvents txtItemBarCode As System.Windows.Forms.TextBox
    Friend WithEvents txtItemSpecification As System.Windows.Forms.TextBox
    Friend WithEvents picItemPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblMaterialPhoto As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents chkIntangibleItem As System.Windows.Forms.CheckBox
    Friend WithEvents dcbMaterialName As BusinessSuite2.DistinctComboBox
    Friend WithEvents dcbMaterialNo As BusinessSuite2.DistinctComboBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterial))
        Me.grdMaterial = New BusinessSuite2.MaterialGrid
        Me.colMaterialID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colLeadTime = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialUnit = New System.Windows.Forms.DataGridTextBoxColumn
        Me.bclDisconMaterial = New System.Windows.Forms.DataGridBoolColumn
        Me.colSupplierID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblUnitSign = New System.Windows.Forms.Label
        Me.fcbCategoryName = New BusinessSuite2.FieldComboBox
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.lblLeadTime = New System.Windows.Forms.Label
        Me.txtMaterialNote = New System.Windows.Forms.TextBox
        Me.chkDisconMaterial = New System.Windows.Forms.CheckBox
        Me.lblMaterialNote = New System.Windows.Forms.Label
        Me.lblMaterialNo = New System.Windows.Forms.Label
        Me.lblMaterialName = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.chkIsProduct = New System.Windows.Forms.CheckBox
        Me.btnEditCategoryName = New System.Windows.Forms.Button
        Me.dcbMaterialName = New BusinessSuite2.DistinctComboBox
        Me.dcbMaterialNo = New BusinessSuite2.DistinctComboBox
        Me.btnEditUnit = New System.Windows.Forms.Button
        Me.fcbUnitSign = New BusinessSuite2.FieldComboBox
        Me.lblDays = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.nudLeadTime = New RalleTro.NumberUpDown
        Me.chkIntangibleItem = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.lblMaterialCode = New System.Windows.Forms.Label
        Me.txtItemBarCode = New System.Windows.Forms.TextBox
        Me.lblMaterialBarCode = New System.Windows.Forms.Label
        Me.lblItemSpecification = New System.Windows.Forms.Label
        Me.txtItemSpecification = New System.Windows.Forms.TextBox
        Me.lblItemFeature = New System.Windows.Forms.Label
        Me.txtItemFeature = New System.Windows.Forms.TextBox
        Me.picItemPhoto = New System.Windows.Forms.PictureBox
        Me.lblMaterialPhoto = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnLoadImage = New System.Windows.Forms.Button
        Me.btnClearImage = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLeadTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMaterial
        '
        Me.grdMaterial.CaptionText = "Material"
        Me.grdMaterial.DataMember = ""
        Me.grdMaterial.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterial.Location = New System.Drawing.Point(8, 8)
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.ReadOnly = True
        Me.grdMaterial.ShowColumn = BusinessSuite2.MaterialGrid.eGridStyle.FullList_Auto
        Me.grdMaterial.Size = New System.Drawing.Size(992, 344)
        Me.grdMaterial.SortBy = BusinessSuite2.MaterialGrid.eSortOrder.MaterialID
        Me.grdMaterial.TabIndex = 0
        Me.grdMaterial.TabStop = False
        '
        'colMaterialID
        '
        Me.colMaterialID.Format = ""
        Me.colMaterialID.FormatInfo = Nothing
        Me.colMaterialID.Width = -1
        '
        'colMaterialName
        '
        Me.colMaterialName.Format = ""
        Me.colMaterialName.FormatInfo = Nothing
        Me.colMaterialName.Width = -1
        '
        'colMaterialNo
        '
        Me.colMaterialNo.Format = ""
        Me.colMaterialNo.FormatInfo = Nothing
        Me.colMaterialNo.Width = -1
        '
        'colMaterialNote
        '
        Me.colMaterialNote.Format = ""
        Me.colMaterialNote.FormatInfo = Nothing
        Me.colMaterialNote.Width = -1
        '
        'colLeadTime
        '
        Me.colLeadTime.Format = ""
        Me.colLeadTime.FormatInfo = Nothing
        Me.colLeadTime.Width = -1
        '
        'colMaterialUnit
        '
        Me.colMaterialUnit.Format = ""
        Me.colMaterialUnit.FormatInfo = Nothing
        Me.colMaterialUnit.Width = -1
        '
        'bclDisconMaterial
        '
        Me.bclDisconMaterial.Width = -1
        '
        'colSupplierID
        '
        Me.colSupplierID.Format = ""
        Me.colSupplierID.FormatInfo = Nothing
        Me.colSupplierID.Width = -1
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(352, 592)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 15
        Me.btnNext.Text = "Nex&t"
        '
        'lblUnitSign
        '
        Me.lblUnitSign.Location = New System.Drawing.Point(8, 520)
        Me.lblUnitSign.Name = "lblUnitSign"
        Me.lblUnitSign.Size = New System.Drawing.Size(104, 16)
        Me.lblUnitSign.TabIndex = 13
        Me.lblUnitSign.Text = "Unit"
        '
        'fcbCategoryName
        '
        Me.fcbCategoryName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbCategoryName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryName.DisplayMember = "CategoryName"
        Me.fcbCategoryName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbCategoryName.Location = New System.Drawing.Point(8, 416)
        Me.fcbCategoryName.Mandatory = False
        Me.fcbCategoryName.MaxDropDownItems = 20
        Me.fcbCategoryName.MaxLength = 50
        Me.fcbCategoryName.Name = "fcbCategoryName"
        Me.fcbCategoryName.Size = New System.Drawing.Size(304, 21)
        Me.fcbCategoryName.TabIndex = 2
        Me.fcbCategoryName.ValueMember = "CategoryID"
        Me.fcbCategoryName.Word = Nothing
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 400)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(304, 16)
        Me.lblCategoryName.TabIndex = 10
        Me.lblCategoryName.Text = "Category"
        '
        'lblLeadTime
        '
        Me.lblLeadTime.Location = New System.Drawing.Point(200, 520)
        Me.lblLeadTime.Name = "lblLeadTime"
        Me.lblLeadTime.Size = New System.Drawing.Size(104, 16)
        Me.lblLeadTime.TabIndex = 9
        Me.lblLeadTime.Text = "Lead Time"
        '
        'txtMaterialNote
        '
        Me.txtMaterialNote.Location = New System.Drawing.Point(360, 520)
        Me.txtMaterialNote.MaxLength = 1000
        Me.txtMaterialNote.Multiline = True
        Me.txtMaterialNote.Name = "txtMaterialNote"
        Me.txtMaterialNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMaterialNote.Size = New System.Drawing.Size(352, 64)
        Me.txtMaterialNote.TabIndex = 14
        '
        'chkDisconMaterial
        '
        Me.chkDisconMaterial.Location = New System.Drawing.Point(200, 576)
        Me.chkDisconMaterial.Name = "chkDisconMaterial"
        Me.chkDisconMaterial.Size = New System.Drawing.Size(104, 17)
        Me.chkDisconMaterial.TabIndex = 11
        Me.chkDisconMaterial.TabStop = False
        Me.chkDisconMaterial.Text = "Discontinued"
        '
        'lblMaterialNote
        '
        Me.lblMaterialNote.Location = New System.Drawing.Point(360, 504)
        Me.lblMaterialNote.Name = "lblMaterialNote"
        Me.lblMaterialNote.Size = New System.Drawing.Size(352, 16)
        Me.lblMaterialNote.TabIndex = 3
        Me.lblMaterialNote.Text = "Note"
        '
        'lblMaterialNo
        '
        Me.lblMaterialNo.Location = New System.Drawing.Point(8, 480)
        Me.lblMaterialNo.Name = "lblMaterialNo"
        Me.lblMaterialNo.Size = New System.Drawing.Size(344, 16)
        Me.lblMaterialNo.TabIndex = 2
        Me.lblMaterialNo.Text = "Material No"
        '
        'lblMaterialName
        '
        Me.lblMaterialName.Location = New System.Drawing.Point(8, 440)
        Me.lblMaterialName.Name = "lblMaterialName"
        Me.lblMaterialName.Size = New System.Drawing.Size(344, 16)
        Me.lblMaterialName.TabIndex = 1
        Me.lblMaterialName.Text = "Material Name"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 592)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 19
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 20
        Me.btnCorrect.Text = "&Correct"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 22
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 592)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 21
        Me.btnDelete.Text = "&Delete"
        '
        'chkIsProduct
        '
        Me.chkIsProduct.Location = New System.Drawing.Point(104, 576)
        Me.chkIsProduct.Name = "chkIsProduct"
        Me.chkIsProduct.Size = New System.Drawing.Size(96, 17)
        Me.chkIsProduct.TabIndex = 10
        Me.chkIsProduct.TabStop = False
        Me.chkIsProduct.Text = "Is Product"
        '
        'btnEditCategoryName
        '
        Me.btnEditCategoryName.Location = New System.Drawing.Point(312, 416)
        Me.btnEditCategoryName.Name = "btnEditCategoryName"
        Me.btnEditCategoryName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCategoryName.TabIndex = 3
        Me.btnEditCategoryName.TabStop = False
        Me.btnEditCategoryName.Text = "Edit..."
        '
        'dcbMaterialName
        '
        Me.dcbMaterialName.AllowEdit = True
        Me.dcbMaterialName.BackColor = System.Drawing.Color.LightYellow
        Me.dcbMaterialName.DisplayMember = "ItemName"
        Me.dcbMaterialName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbMaterialName.Items.AddRange(New Object() {"", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard",
                "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor",
                "Sony CDROM", "Western Digital ATA133 HardDisk",
                "", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard",
                "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor",
                "Sony CDROM", "Western Digital ATA133 HardDisk",
                "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard",
                "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor",
                "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbMaterialName.Location = New System.Drawing.Point(8, 456)
        Me.dcbMaterialName.Mandatory = True
        Me.dcbMaterialName.MaxLength = 50
        Me.dcbMaterialName.Name = "dcbMaterialName"
        Me.dcbMaterialName.Size = New System.Drawing.Size(344, 21)
        Me.dcbMaterialName.TabIndex = 4
        Me.dcbMaterialName.ValueMember = "ItemName"
        '
        'dcbMaterialNo
        '
        Me.dcbMaterialNo.AllowEdit = True
        Me.dcbMaterialNo.BackColor = System.Drawing.Color.LightYellow
        Me.dcbMaterialNo.DisplayMember = "ItemNo"
        Me.dcbMaterialNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbMaterialNo.Items.AddRange(New Object() {"", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB",
                "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB",
                "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Celeron 2.4D", "Celeron 2000MHz",
                "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE",
                "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88",
                "Paper filler", "Pentium 520", "Pentium 530", "Pentium 560", "Sempron 2200+", "Sempron 32bit 2600+",
                "", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB",
                "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB",
                "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Celeron 2.4D", "Celeron 2000MHz",
                "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE",
                "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88",
                "Paper filler", "Pentium 520", "Pentium 530", "Pentium 560", "Sempron 2200+", "Sempron 32bit 2600+",
                "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB",
                "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB",
                "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Celeron 2.4D", "Celeron 2000MHz",
                "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE",
                "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88",
                "Paper filler", "Pentium 520", "Pentium 530", "Pentium 560", "Sempron 2200+", "Sempron 32bit 2600+"})
        Me.dcbMaterialNo.Location = New System.Drawing.Point(8, 496)
        Me.dcbMaterialNo.Mandatory = True
        Me.dcbMaterialNo.MaxLength = 50
        Me.dcbMaterialNo.Name = "dcbMaterialNo"
        Me.dcbMaterialNo.Size = New System.Drawing.Size(344, 21)
        Me.dcbMaterialNo.TabIndex = 5
        Me.dcbMaterialNo.ValueMember = "ItemNo"
        '
        'btnEditUnit
        '
        Me.btnEditUnit.Location = New System.Drawing.Point(112, 536)
        Me.btnEditUnit.Name = "btnEditUnit"
        Me.btnEditUnit.Size = New System.Drawing.Size(40, 23)
        Me.btnEditUnit.TabIndex = 7
        Me.btnEditUnit.TabStop = False
        Me.btnEditUnit.Text = "Edit..."
        '
        'fcbUnitSign
        '
        Me.fcbUnitSign.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbUnitSign.BackColor = System.Drawing.SystemColors.Window
        Me.fcbUnitSign.DisplayMember = "UnitSign"
        Me.fcbUnitSign.ForeColor = System.Drawing.Color.Blue
        Me.fcbUnitSign.Location = New System.Drawing.Point(8, 536)
        Me.fcbUnitSign.Mandatory = False
        Me.fcbUnitSign.MaxDropDownItems = 20
        Me.fcbUnitSign.MaxLength = 10
        Me.fcbUnitSign.Name = "fcbUnitSign"
        Me.fcbUnitSign.Size = New System.Drawing.Size(104, 21)
        Me.fcbUnitSign.TabIndex = 6
        Me.fcbUnitSign.ValueMember = "UnitID"
        Me.fcbUnitSign.Word = Nothing
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(264, 536)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(56, 16)
        Me.lblDays.TabIndex = 179
        Me.lblDays.Text = "days"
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
        'nudLeadTime
        '
        Me.nudLeadTime.AllowZero = True
        Me.nudLeadTime.BackColor = System.Drawing.SystemColors.Window
        Me.nudLeadTime.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nudLeadTime.Location = New System.Drawing.Point(200, 536)
        Me.nudLeadTime.Mandatory = False
        Me.nudLeadTime.Maximum = New Decimal(New Integer() {3650, 0, 0, 0})
        Me.nudLeadTime.Name = "nudLeadTime"
        Me.nudLeadTime.Size = New System.Drawing.Size(64, 20)
        Me.nudLeadTime.TabIndex = 8
        Me.nudLeadTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLeadTime.ThousandsSeparator = True
        '
        'chkIntangibleItem
        '
        Me.chkIntangibleItem.Location = New System.Drawing.Point(8, 576)
        Me.chkIntangibleItem.Name = "chkIntangibleItem"
        Me.chkIntangibleItem.Size = New System.Drawing.Size(96, 17)
        Me.chkIntangibleItem.TabIndex = 9
        Me.chkIntangibleItem.TabStop = False
        Me.chkIntangibleItem.Text = "Intangible"
        '
        'txtItemCode
        '
        Me.txtItemCode.Location = New System.Drawing.Point(8, 376)
        Me.txtItemCode.MaxLength = 15
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(104, 20)
        Me.txtItemCode.TabIndex = 0
        '
        'lblMaterialCode
        '
        Me.lblMaterialCode.Location = New System.Drawing.Point(8, 360)
        Me.lblMaterialCode.Name = "lblMaterialCode"
        Me.lblMaterialCode.Size = New System.Drawing.Size(104, 16)
        Me.lblMaterialCode.TabIndex = 183
        Me.lblMaterialCode.Text = "Material Code"
        '
        'txtItemBarCode
        '
        Me.txtItemBarCode.Location = New System.Drawing.Point(120, 376)
        Me.txtItemBarCode.MaxLength = 50
        Me.txtItemBarCode.Name = "txtItemBarCode"
        Me.txtItemBarCode.Size = New System.Drawing.Size(232, 20)
        Me.txtItemBarCode.TabIndex = 1
        Me.txtItemBarCode.Visible = False
        '
        'lblMaterialBarCode
        '
        Me.lblMaterialBarCode.Location = New System.Drawing.Point(120, 360)
        Me.lblMaterialBarCode.Name = "lblMaterialBarCode"
        Me.lblMaterialBarCode.Size = New System.Drawing.Size(104, 16)
        Me.lblMaterialBarCode.TabIndex = 185
        Me.lblMaterialBarCode.Text = "Material Bar Code"
        Me.lblMaterialBarCode.Visible = False
        '
        'lblItemSpecification
        '
        Me.lblItemSpecification.Location = New System.Drawing.Point(360, 432)
        Me.lblItemSpecification.Name = "lblItemSpecification"
        Me.lblItemSpecification.Size = New System.Drawing.Size(352, 16)
        Me.lblItemSpecification.TabIndex = 186
        Me.lblItemSpecification.Text = "Specification"
        '
        'txtItemSpecification
        '
        Me.txtItemSpecification.Location = New System.Drawing.Point(360, 448)
        Me.txtItemSpecification.MaxLength = 1000
        Me.txtItemSpecification.Multiline = True
        Me.txtItemSpecification.Name = "txtItemSpecification"
        Me.txtItemSpecification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemSpecification.Size = New System.Drawing.Size(352, 56)
        Me.txtItemSpecification.TabIndex = 13
        '
        'lblItemFeature
        '
        Me.lblItemFeature.Location = New System.Drawing.Point(360, 360)
        Me.lblItemFeature.Name = "lblItemFeature"
        Me.lblItemFeature.Size = New System.Drawing.Size(352, 16)
        Me.lblItemFeature.TabIndex = 188
        Me.lblItemFeature.Text = "Feature"
        '
        'txtItemFeature
        '
        Me.txtItemFeature.Location = New System.Drawing.Point(360, 376)
        Me.txtItemFeature.MaxLength = 1000
        Me.txtItemFeature.Multiline = True
        Me.txtItemFeature.Name = "txtItemFeature"
        Me.txtItemFeature.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemFeature.Size = New System.Drawing.Size(352, 56)
        Me.txtItemFeature.TabIndex = 12
        '
        'picItemPhoto
        '
        Me.picItemPhoto.BackColor = System.Drawing.SystemColors.Window
        Me.picItemPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picItemPhoto.Image = CType(resources.GetObject("picItemPhoto.Image"), System.Drawing.Image)
        Me.picItemPhoto.Location = New System.Drawing.Point(720, 376)
        Me.picItemPhoto.Name = "picItemPhoto"
        Me.picItemPhoto.Size = New System.Drawing.Size(280, 210)
        Me.picItemPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picItemPhoto.TabIndex = 190
        Me.picItemPhoto.TabStop = False
        '
        'lblMaterialPhoto
        '
        Me.lblMaterialPhoto.Location = New System.Drawing.Point(720, 360)
        Me.lblMaterialPhoto.Name = "lblMaterialPhoto"
        Me.lblMaterialPhoto.Size = New System.Drawing.Size(280, 16)
        Me.lblMaterialPhoto.TabIndex = 191
        Me.lblMaterialPhoto.Text = "Material Photo"
        '
        'btnLoadImage
        '
        Me.btnLoadImage.Location = New System.Drawing.Point(512, 592)
        Me.btnLoadImage.Name = "btnLoadImage"
        Me.btnLoadImage.Size = New System.Drawing.Size(80, 24)
        Me.btnLoadImage.TabIndex = 17
        Me.btnLoadImage.Text = "Load Image"
        '
        'btnClearImage
        '
        Me.btnClearImage.Location = New System.Drawing.Point(600, 592)
        Me.btnClearImage.Name = "btnClearImage"
        Me.btnClearImage.Size = New System.Drawing.Size(80, 24)
        Me.btnClearImage.TabIndex = 18
        Me.btnClearImage.Text = "Clear Image"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(432, 592)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(72, 24)
        Me.btnImport.TabIndex = 16
        Me.btnImport.Text = "&Import"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(280, 600)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 23
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmMaterial
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnLoadImage)
        Me.Controls.Add(Me.btnClearImage)
        Me.Controls.Add(Me.lblMaterialPhoto)
        Me.Controls.Add(Me.picItemPhoto)
        Me.Controls.Add(Me.lblItemFeature)
        Me.Controls.Add(Me.txtItemFeature)
        Me.Controls.Add(Me.txtItemSpecification)
        Me.Controls.Add(Me.txtItemBarCode)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.txtMaterialNote)
        Me.Controls.Add(Me.lblItemSpecification)
        Me.Controls.Add(Me.lblMaterialBarCode)
        Me.Controls.Add(Me.lblMaterialCode)
        Me.Controls.Add(Me.chkIntangibleItem)
        Me.Controls.Add(Me.nudLeadTime)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.fcbUnitSign)
        Me.Controls.Add(Me.fcbCategoryName)
        Me.Controls.Add(Me.btnEditUnit)
        Me.Controls.Add(Me.dcbMaterialNo)
        Me.Controls.Add(Me.dcbMaterialName)
        Me.Controls.Add(Me.btnEditCategoryName)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.chkDisconMaterial)
        Me.Controls.Add(Me.lblMaterialNote)
        Me.Controls.Add(Me.lblMaterialNo)
        Me.Controls.Add(Me.lblMaterialName)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.chkIsProduct)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblUnitSign)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblLeadTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Editor"
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLeadTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
